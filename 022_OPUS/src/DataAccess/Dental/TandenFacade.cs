/*
 * Builds claim requests from an SEClaimMessage row and its SEClaimMessageTreatments rows, sends
 * them to the TandenService web service for validation or submission, and writes the service's
 * answer back into the same DataSet. The DataSet is then saved inside one SQL transaction.
 * TandenValidateAndSaveClaimRequest_V7 chains the validation call with SaveClaimRequest_V7, which
 * updates the claim row through UpdateSeClaimMessageTable_V7 and then creates a journal record
 * through RecordModifier on the same connection and transaction. Submission runs on its own
 * through TandenSubmitAndSaveClaimRequest_V7, which marks the claim submitted once a receipt comes
 * back. Service failures become OpusException instances, whether they arrive as thrown exceptions
 * or as ErrorResponseType answers.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.General;
using OPUS.Main;
using System.ServiceModel;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        #region Methods
        /// <summary>
        /// Maps any exception to an OpusException by its exact runtime type: a WebException becomes
        /// a ServerGeneral network error wrapping it, a SoapException goes to the two-argument
        /// overload, an OpusException is returned unchanged, and anything else becomes a
        /// ServerGeneral error carrying the original message. Because GetType() is compared with
        /// ==, a subclass of WebException or SoapException does not match its branch and falls into
        /// the general case.
        /// </summary>
        private OpusException GetOpusException_V7(Exception ex)
        {
            OpusException opusException = null;
            if (ex.GetType() == typeof(System.Net.WebException))
            {
                System.Net.WebException webEx = (System.Net.WebException)ex;
                opusException = new OpusException("An error occurred while trying to access the network.", OpusExceptionType.ServerGeneral, webEx);
            }
            else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException))
            {
                System.Web.Services.Protocols.SoapException soapEx =
                    (System.Web.Services.Protocols.SoapException)ex;
                opusException = GetOpusException_V7(soapEx, true);
            }
            else if (ex.GetType() == typeof(OpusException))
            {
                opusException = (OpusException)ex;
            }
            else
            {
                opusException = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
            }

            return opusException;
        }


        /// <summary>
        /// Sparar en ersättningsförfrågan med resultatet från validatefält
        /// </summary>
        /// <param name="employeeLicenseID"></param>
        /// <param name="businessLicenseID"></param>
        /// <param name="customerID"></param>
        /// <param name="customerTVRID"></param>
        /// <param name="userID"></param>
        /// <returns></returns>
        public DataSet SaveClaimRequest_V7(DataSet ds,
                   OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type claimResponseType5,
                   int employeeLicenseID, int businessLicenseID, int customerID,
                   int customerTVRID, string recordTextPatient, string recordTextTVR, int userID,
                   decimal claimAmount, decimal atbAmount, bool preassessment,
                   decimal stbAmount, decimal steAmount)
        {
            // With no claim message row there is nothing to update, so the DataSet is returned as
            // it came and no connection is opened.
            if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
            {
                return ds;
            }
            // The connection and transaction are passed by reference to
            // UpdateSeClaimMessageTable_V7 and to the RecordModifier calls, so the claim row
            // update and the journal record are committed or rolled back together.
            SqlConnection cn = new SqlConnection(LoginInfo.ConnectionString);
            cn.Open();
            SqlTransaction tr = cn.BeginTransaction();

            // The bool from UpdateSeClaimMessageTable_V7 is not used, so the journal record below
            // is still created when it returns false, for example for a null claimResponseType5.
            try
            {
                // update summary-row in se_claim_message table
                UpdateSeClaimMessageTable_V7(ref cn, ref tr, ref ds,
                     claimResponseType5);

                // save preassessment or normal claim in journal
                RecordModifier rm = new RecordModifier();
                rm.LoginInfo = LoginInfo;
                // saveDs holds only an empty Journal table, which is handed to the RecordModifier
                // create methods and is not returned to the caller.
                DataSet saveDs = new DataSet();
                saveDs.Tables.Add("Journal");

                // recordID stays 0 unless a create method returns a non-zero id, and only a
                // non-zero id leads to a commit below.
                int recordID = 0;


                // A preassessment creates a preassessment record linked to the SeClaimMessageID of
                // row 0; otherwise a TVR record is created with the claim, ATB, STB and STE
                // amounts.
                if (preassessment)
                {
                    recordID = rm.CreateSePreassessmentRecord(ref cn, ref tr, saveDs,
                        employeeLicenseID, businessLicenseID, customerID,
                        recordTextPatient, userID,
                        (int)ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"]);
                }
                else
                {
                    string comment = "";
                    // When the high cost reset flag is unset, dateFrom keeps DateTime's default
                    // value and comment stays empty when both are passed to CreateSeTVR2008Record.
                    DateTime dateFrom = new DateTime();

                    // check if enrolled in high cost reset

                    if (Functions.NotDBNullBool(ds.Tables["SeClaimMessage"].Rows[0]["HighCostResetFlag"]))
                    {
                        // The reset period starts from the treatmentDate of the first treatment
                        // row; a DBNull there fails this cast and the catch rolls the transaction
                        // back.
                        dateFrom =
                            (DateTime)
                            ds.Tables["SeClaimMessageTreatments"].Rows[0]["treatmentDate"];

                        // The time is set to 00:01 of the same day, so a treatment at 14:30 gives
                        // 00:01 of that day, and the comment shows only the short date.
                        dateFrom = new DateTime(dateFrom.Year, dateFrom.Month, dateFrom.Day, 0, 1, 0);

                        comment = "Ersättningsperiod påbörjad, Datum " + dateFrom.ToShortDateString();
                    }

                    // The ATB amount is capped at the claimed amount; for example, claimAmount
                    // 1200 with atbAmount 1500 passes 1200.
                    if (atbAmount > claimAmount)
                        atbAmount = claimAmount;

                    // Uses the same SeClaimMessageID as the claim row updated above, which links
                    // the journal record to that claim.
                    recordID = rm.CreateSeTVR2008Record(ref cn, ref tr, saveDs,
                        employeeLicenseID, businessLicenseID, customerID, customerTVRID,
                        recordTextPatient, recordTextTVR, userID,
                        (int)ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"],
                        claimAmount, dateFrom, comment,
                        0, Functions.NotDBNullInt(ds.Tables["SEClaimMessage"].Rows[0]["ATBUsageCount"]), atbAmount,
                        stbAmount, steAmount);
                }

                // A zero record id rolls back the whole transaction, including the claim row
                // update already written by UpdateSeClaimMessageTable_V7.
                if (recordID != 0)
                {
                    tr.Commit();
                }
                else
                {
                    tr.Rollback();
                }

                // ds may have been replaced through UpdateSeClaimMessageTable_V7's ref parameter,
                // so after a save the caller gets the DataSet returned by SaveSEClaimMessage_V7.
                return ds;
            }
            catch (Exception ex)
            {
                tr.Rollback();
                // The connection is closed in this method, whether it ends in commit,
                // rollback or exception.
                throw GetOpusException(ex);
            }
            finally
            {
                cn.Close();
            }
        }

        /// <summary>
        /// Updates only the claim message row from a validation response, without creating any
        /// journal record.
        /// </summary>
        public DataSet SaveClaimRequest_V7(DataSet ds,
                   OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type claimResponseType5)
        {
            if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
            {
                return ds;
            }
            SqlConnection cn = new SqlConnection(LoginInfo.ConnectionString);
            cn.Open();
            SqlTransaction tr = cn.BeginTransaction();

            try
            {
                // update summary-row in se_claim_message table
                UpdateSeClaimMessageTable_V7(ref cn, ref tr, ref ds,
                     claimResponseType5);

                // Commits even when UpdateSeClaimMessageTable_V7 returned false and saved nothing,
                // for example for a null response.
                tr.Commit();

                return ds;
            }
            catch (Exception ex)
            {
                tr.Rollback();
                throw GetOpusException(ex);
            }
            finally
            {
                cn.Close();
            }
        }


        /// <summary>
        /// Writes a validation response into row 0 of SeClaimMessage and into the matching
        /// treatment rows, then saves the DataSet through TandenModifier on the caller's connection
        /// and transaction. It returns true when a save was made, and false when the response is
        /// null or no save condition held. ds is passed by ref so the DataSet returned by
        /// SaveSEClaimMessage_V7 replaces the caller's reference.
        /// </summary>
        private bool UpdateSeClaimMessageTable_V7(ref SqlConnection sqlConn,
                                          ref SqlTransaction sqlTransaction,
                                          ref DataSet ds,
                                          OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type claimResponseType5)
        {
            // update claim message row in SE_CLAIM_MESSAGE
            DataRow claimRow = ds.Tables["SeClaimMessage"].Rows[0];

            // A null response returns before anything is written, so the claim row keeps its
            // earlier values.
            if (claimResponseType5 == null)
            {
                return false;
            }

            claimRow["OpusClaimAmountResult"] = claimResponseType5.claimamount;

            // anyAccept stays true only while no returned item has status D; a single D item sets
            // it to false.
            bool anyAccept = true; // set to false if any item is not accepted

            // check items returned
            if (claimResponseType5.itemresult != null)
            {
                for (int i = 0; i < claimResponseType5.itemresult.Length; i++)
                {
                    // Each returned item is matched to a treatment row by ItemID through a
                    // DataTable filter expression. An itemid with no matching row is skipped, and
                    // when several rows match only the first is updated.
                    DataRow[] rows =
                        ds.Tables["SeClaimMessageTreatments"].Select(
                        "ItemID = " + claimResponseType5.itemresult[i].itemid);
                    if (rows.Length > 0)
                    {
                        rows[0]["ValidationResult"] = claimResponseType5.itemresult[i].status;

                        if (claimResponseType5.itemresult[i].reimbursementcomment != null)
                        {
                            // The reimbursement comment is appended to any existing comment rather
                            // than replacing it; a DBNull comment counts as empty, so appending
                            // "x" to DBNull gives "x".
                            rows[0]["ValidationResultComment"] = (rows[0]["ValidationResultComment"] != System.DBNull.Value ? rows[0]["ValidationResultComment"] : "") + claimResponseType5.itemresult[i].reimbursementcomment;
                        }

                        // Only status D clears anyAccept; every other status leaves it as it was.
                        if (claimResponseType5.itemresult[i].status ==
                            ValidateClaimItemStatusType.D)
                        {
                            anyAccept = false;
                        }
                    }
                }
            }

            // The DataSet is saved when no item was denied or when it has pending changes, such as
            // the values written above.
            if (anyAccept || ds.HasChanges())
            {
                TandenModifier tm = new TandenModifier();
                tm.LoginInfo = LoginInfo;
                // SaveSEClaimMessage_V7 runs on the caller's open connection and transaction, so
                // committing or rolling back stays with the calling method.
                ds = tm.SaveSEClaimMessage_V7(ref sqlConn, ref sqlTransaction, ds);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Skickar en ersättningsförfrågan till FK och sparar svaret i databasen.
        /// </summary>
        /// <returns></returns>
        public DataSet TandenSubmitAndSaveClaimRequest_V7(string strUserSSN, int businessID, string organizationNo,
                   int currentRow, DataSet ds,
                   string country, string displayedPersonalNo,
                   string euCertificate, string passportNo)
        {
            // response, cn and tr are declared before both try blocks because the first block
            // fills response and the second opens the connection. cn and tr start as null so the
            // catch and finally blocks only touch what was actually opened.
            OpusException opusEx = null;
            OPUS.DataAccess.Dental.TandenV7.ResponseType response = null;
            SqlTransaction tr = null;
            SqlConnection cn = null;

            // When VerifyData_V7 returns false, the DataSet is returned unchanged and nothing is
            // sent.
            if (!VerifyData_V7(organizationNo, strUserSSN, "33399699", "193801033907"))
            {
                return ds;
            }
            try
            {
                // A claim row and at least one treatment row are both required; currentRow then
                // selects which claim row is sent.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1 || ds.Tables["SEClaimMessageTreatments"].Rows.Count < 1)
                {
                    return ds;
                }

                // The claim's journal lookup must return at least two Journal rows; otherwise the
                // submission stops with a Tanden OpusException before any request is built.
                if (CheckTVRRecord_V7(Functions.NotDBNullInt(ds.Tables["SEClaimMessage"].Rows[currentRow]["SEClaimMessageID"])).Tables["Journal"].Rows.Count < 2)
                {
                    throw new OpusException("TVR borttagen från patientens journal eller FK journal.", OpusExceptionType.Tanden, new Exception());
                }
                ATBUsageType2 atbUsage = new ATBUsageType2();
                FullClaimRequest5TypeStbusage stbUsage = new FullClaimRequest5TypeStbusage();
                FullClaimRequest5Type request = new FullClaimRequest5Type();
                ItemChoiceType3 itemChoiceType = ItemChoiceType3.socialsecuritynumber;

                // Submission uses WSCriticalTimeout while validation uses WSDefaultTimeout, and
                // the client certificate is chosen for each business.
                TandenService ws = new TandenService(UrlEndpoint, WSCriticalTimeout);
                ws.ClientCertificates.Add(GetTandenCertificate_V7(businessID));

                DataRow seCMTRow = null;
                DataRow SeCMRow = ds.Tables["SEClaimMessage"].Rows[currentRow];

                // sets the right Item in the XML request.
                string patientIdentity = GetPatientIdentity_V7((int)SeCMRow["PatientActor_ID"], ref itemChoiceType, country,
                    displayedPersonalNo, euCertificate, passportNo);

                // if we already have a unique request id, use it
                // otherwise create a new one.
                if (SeCMRow["RequestID"] != DBNull.Value)
                {
                    request.requestid = SeCMRow["RequestID"].ToString();
                }
                else
                {
                    // create a new one
                    request.requestid = System.Guid.NewGuid().ToString();
                    // A new request id is stored on the row as a Guid, so a later validation or
                    // submission of the same claim reuses it; externalid below repeats the same
                    // value.
                    SeCMRow["RequestID"] = new System.Guid(request.requestid);
                }

                // The claim id is sent only when it is non-null and not blank after trimming.
                if (SeCMRow["ClaimID"] != DBNull.Value && SeCMRow["ClaimID"].ToString().Trim() != "")
                {
                    request.claimid = SeCMRow["ClaimID"].ToString();
                }

                request.externalid = request.requestid;
                request.productname = _productname;
                request.versionnumber = _productVersion;
                // Dashes and spaces are stripped from the organization number, so "12-34 56"
                // becomes "123456"; the user and dentist ids lose only their dashes.
                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.clinicid = Functions.NotDBNullInt(SeCMRow["ClinicID"]).ToString();
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");
                request.dentistid = Functions.NotDBNullString(SeCMRow["ProviderSocialInsuranceNo"]).Replace("-", "");
                request.highcostreset = Functions.NotDBNullBool(SeCMRow["HighCostResetFlag"]);
                // new attribute
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.SubmitClaimv5.ToString();

                // ItemElementName was set by GetPatientIdentity_V7 through its ref parameter and
                // goes with the identity string placed in Item.
                request.ItemElementName = itemChoiceType;
                request.Item = patientIdentity;

                if (Functions.NotDBNullString(SeCMRow["LateReason"]) != "")
                {
                    request.latesendingreason = SeCMRow["LateReason"].ToString();
                }

                // security check against same unique clinicid on multiple businesses
                DataSet depBusinessDs = CheckUniqueBusinessClinicID_V7(request.clinicid, businessID);
                // If any Business row is returned for this clinic id and business, the submission
                // stops before the service is called.
                if (depBusinessDs.Tables["Business"].Rows.Count > 0)
                {
                    throw new OpusException("Angivet klinikID (" + request.clinicid + ") finns registrerat på fler än ett företag i databasen.\nKontakta support för att få hjälp!");
                }

                // ATB usage is attached only for a positive count. Each of the three fields is
                // copied only when its column is not DBNull, so a missing teeth count leaves that
                // field unset.
                if (Functions.NotDBNullInt(SeCMRow["ATBUsageCount"]) > 0)
                {
                    if (SeCMRow["ATBUsageCount"] != DBNull.Value)
                    {
                        atbUsage.atbnumber = SeCMRow["ATBUsageCount"].ToString();
                    }
                    if (SeCMRow["TeethCount"] != DBNull.Value)
                    {
                        atbUsage.teethcount = SeCMRow["TeethCount"].ToString();
                    }
                    if (SeCMRow["UntreatedTeethCount"] != DBNull.Value)
                    {
                        atbUsage.untreatedteethcount = SeCMRow["UntreatedTeethCount"].ToString();
                    }

                    request.atbusage = atbUsage;
                }

                if (SeCMRow["STBAmount"] != DBNull.Value)
                {
                    decimal stbAmount = Convert.ToDecimal(SeCMRow["STBAmount"]);

                    if (stbAmount > 0)
                    {
                        // The "#" format rounds to a whole number with no decimals; for example,
                        // 1234.56 becomes "1235".
                        stbUsage.stbamountclaimed = stbAmount.ToString("#");

                        // STB usage is attached to the request only when a non-zero cause is
                        // present; an amount without a cause is not sent.
                        if (SeCMRow["STBCause"] != DBNull.Value && (int)SeCMRow["STBCause"] != 0)
                        {
                            stbUsage.stbcause = SeCMRow["STBCause"].ToString();
                            request.stbusage = stbUsage;
                        }
                    }
                }

                // Treatments are the child rows of the selected claim row through the
                // SeClaimMessageTreatments relation, so treatments that belong to other claim rows
                // in the DataSet are left out.
                DataRow[] seClaimMessageTreatmentsRows = SeCMRow.GetChildRows("SeClaimMessageTreatments");
                request.treatment = new FullClaimRequest5TypeTreatment[seClaimMessageTreatmentsRows.Length];
                for (int i = 0; i < seClaimMessageTreatmentsRows.Length; i++)
                {
                    seCMTRow = seClaimMessageTreatmentsRows[i];

                    request.treatment[i] = new FullClaimRequest5TypeTreatment();

                    request.treatment[i].itemid = Functions.NotDBNullInt(seCMTRow["ItemID"]).ToString();
                    // Diagnosis codes are left-padded with zeros to four characters, so "21"
                    // becomes "0021"; longer codes are kept as they are.
                    request.treatment[i].diagnosis = Functions.NotDBNullString(seCMTRow["DiagnosisCode"]).PadLeft(4, '0');
                    // A non-empty alternate treatment code takes precedence over the regular
                    // treatment code; when both are DBNull the treatment field stays unset.
                    if (seCMTRow["AlternateTreatmentCode"] != DBNull.Value && seCMTRow["AlternateTreatmentCode"].ToString().Length > 0)
                    {
                        request.treatment[i].treatment = Functions.NotDBNullString(seCMTRow["AlternateTreatmentCode"]);
                    }
                    else if (seCMTRow["TreatmentCode"] != DBNull.Value)
                    {
                        request.treatment[i].treatment = Functions.NotDBNullString(seCMTRow["TreatmentCode"]);
                    }
                    // Referral is flagged only when the column parses to 1; referralSpecified is
                    // set together with referral so that the value is serialized.
                    if (seCMTRow["Referral"] != DBNull.Value && int.Parse(seCMTRow["Referral"].ToString()) == 1)
                    {
                        request.treatment[i].referralSpecified = true;
                        request.treatment[i].referral = true;
                    }
                    request.treatment[i].tooth = Functions.NotDBNullString(seCMTRow["Tooth"]);
                    request.treatment[i].position = Functions.NotDBNullString(seCMTRow["Position"]);
                    // Prices are rounded to whole units with Math.Round's default round-to-even
                    // rule, so 12.5 gives "12" and 13.5 gives "14".
                    request.treatment[i].price = Math.Round(Functions.NotDBNullDecimal(seCMTRow["Price"])).ToString();
                }
                // The claim date is the TreatmentDate of the first child row; the other rows'
                // dates are not sent.
                if (seClaimMessageTreatmentsRows.Length > 0)
                {
                    request.date = (DateTime)seClaimMessageTreatmentsRows[0]["TreatmentDate"];
                }

                DataSet dsDentalCareContracts = GetDentalCareContractByPatientID_V7(int.Parse(SeCMRow["PatientActor_ID"].ToString()), DentalCareContractCreationType.FK);
                // dateValid_1 is true only when the claim date is set, the patient has at least
                // one contract row, and the date falls before the StartDate of the first contract
                // row.
                bool dateValid_1 = request.date > DateTime.MinValue && dsDentalCareContracts.Tables[0].Rows.Count > 0 && request.date < (DateTime)(dsDentalCareContracts.Tables[0].Rows[0]["StartDate"]);

                // This loop looks only at the current claim's children.
                foreach (DataRow seCMTreatmentRow in seClaimMessageTreatmentsRows)
                {
                    // The subscription is disregarded once any treatment has Fordeling "N" while
                    // the patient has a contract and the claim date is not before its start. break
                    // stops at the first such row because the flag is already set.
                    if (dsDentalCareContracts.Tables[0].Rows.Count > 0 && seCMTreatmentRow["Fordeling"].ToString() == "N" && !dateValid_1)
                    {
                        request.temporarilydisregardsubscription = true;
                        request.temporarilydisregardsubscriptionSpecified = true;
                        break;
                    }
                }
                //
                // Submit the claim
                //

                response = ws.FKTVSubmitClaimv5(request);

                // A null answer and an ErrorResponseType answer are turned into opusEx here but
                // thrown only after the try block, so the catch does not wrap them again through
                // GetOpusException.
                if (response == null)
                {
                    opusEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else
                {
                    if (response.GetType() == typeof(OPUS.DataAccess.Dental.TandenV7.ErrorResponseType))
                    {
                        opusEx = GetOpusException_V7((OPUS.DataAccess.Dental.TandenV7.ErrorResponseType)response, true);
                    }
                }
            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }

            if (opusEx != null)
            {
                throw opusEx;
            }

            // From here on the response is treated as a receipt; any other non-error response type
            // makes the cast throw, and the catch below rethrows it.
            try
            {
                OPUS.DataAccess.Dental.TandenV7.ReceiptType receipt = (OPUS.DataAccess.Dental.TandenV7.ReceiptType)response;

                DataRow drSeClaimMessage = ds.Tables["SeClaimMessage"].Rows[currentRow];
                // The request id echoed by the receipt overwrites the row's RequestID and is
                // stored as a Guid.
                drSeClaimMessage["RequestID"] = new Guid(receipt.requestid);
                drSeClaimMessage["Submitted"] = true;
                drSeClaimMessage["SubmittedDate"] = DateTime.Now;

                // Only a claim that already has a non-zero preassessment status is moved to Saved;
                // other claims keep their value.
                if (Functions.NotDBNullInt(drSeClaimMessage["PreAssessmentClaimStatus"]) != 0)
                {
                    drSeClaimMessage["PreAssessmentClaimStatus"] = PreAssessmentClaimStatusType.Saved;
                }

                // The database is touched only after the service has accepted the claim, so a
                // failed submission leaves the stored claim row unchanged.
                cn = new SqlConnection(LoginInfo.ConnectionString);
                cn.Open();
                tr = cn.BeginTransaction();
                // This overload takes no validation response and runs in its own transaction,
                // which is committed right after it returns.
                UpdateSeClaimMessageTable_V7(ref cn, ref tr, ref ds);
                tr.Commit();
                return ds;
            }
            catch (Exception ex)
            {
                // tr is still null when the failure happened before BeginTransaction, for example
                // while casting the receipt, so the rollback is skipped in that case.
                if (tr != null)
                {
                    tr.Rollback();
                }
                throw ex;
            }
            finally
            {
                if (cn != null)
                {
                    cn.Close();
                }
            }
        }
        
        #endregion

        /// <summary>
        /// Kontrollerar om en behandling kan returneras (giltighet, ersättningsbelopp etc)
        /// </summary>
        /// <returns>xml med förhandsbedömningsresultat för behandlingen</returns>
        public OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type TandenValidateClaimRequest_V7(string strUserSSN, int businessID, string organizationNo,
                   ref DataSet ds, string country, string displayedPersonalNo,
                   string euCertificate, string passportNo, FKClaimMode claimMode)
        {
            // request is declared outside the try because its Item and requestid are copied into
            // the claim row after the service answers.
            FullClaimRequest5Type request = new FullClaimRequest5Type();
            OpusException opusEx = null;
            OPUS.DataAccess.Dental.TandenV7.ResponseType response = null;

            // When VerifyData_V7 returns false, an empty response object is returned instead of
            // null, and the DataSet is not touched.
            if (!VerifyData_V7(organizationNo, strUserSSN, "33399699", "193801033907"))
            {
                return new ValidateClaimResponse5Type();
            }
            try
            {
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                {
                    // Returns null when there is no claim row, which is the same value returned
                    // below when the answer is not a validation response.
                    return null;
                }

                ATBUsageType2 atbUsage = new ATBUsageType2();

                TandenService ws = new TandenService(UrlEndpoint, WSDefaultTimeout);
                ws.ClientCertificates.Add(GetTandenCertificate_V7(businessID));

                // Validation always uses row 0 of the claim table and every row of the treatment
                // table, whereas submission uses currentRow and that row's child rows.
                DataRow SeCMRow = ds.Tables["SEClaimMessage"].Rows[0];

                // add patient id dependant on what data was supplied in request
                ItemChoiceType3 itemChoiceType = ItemChoiceType3.socialsecuritynumber;

                string patientIdentity = GetPatientIdentity_V7((int)SeCMRow["PatientActor_ID"], ref itemChoiceType, country,
                    displayedPersonalNo, euCertificate, passportNo);


                // if there is a unique request id for the claim, use that one.
                // otherwise, create a new one.
                if (SeCMRow["RequestID"] != DBNull.Value)
                {
                    request.requestid = SeCMRow["RequestID"].ToString();
                }
                else
                {
                    // create a new one
                    request.requestid = System.Guid.NewGuid().ToString();
                    SeCMRow["RequestID"] = new System.Guid(request.requestid);
                }
                request.externalid = request.requestid;
                request.productname = _productname;
                request.versionnumber = _productVersion;
                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.clinicid = Functions.NotDBNullInt(SeCMRow["ClinicID"]).ToString();
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");
                request.dentistid = Functions.NotDBNullString(SeCMRow["ProviderSocialInsuranceNo"]).Replace("-", "");
                request.highcostreset = Functions.NotDBNullBool(SeCMRow["HighCostResetFlag"]);
                // new attribute
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.ValidateClaimv5.ToString();

                request.ItemElementName = itemChoiceType;
                request.Item = patientIdentity;

                if (Functions.NotDBNullString(SeCMRow["LateReason"]) != "")
                {
                    request.latesendingreason = SeCMRow["LateReason"].ToString();
                }

                // The claim id is left out only when it is DBNull or the text "0"; an empty string
                // is still sent.
                if (SeCMRow["ClaimID"] != DBNull.Value && SeCMRow["ClaimID"].ToString() != "0")
                {
                    request.claimid = Functions.NotDBNullString(SeCMRow["ClaimID"]);
                }

                if (ds.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
                {
                    // RegularValidateSubmit validates against the actual treatment date; any other
                    // mode uses the planned treatment date of the first treatment row.
                    if (claimMode == OPUS.Main.FKClaimMode.RegularValidateSubmit)
                    {
                        request.date = (DateTime)ds.Tables["SEClaimMessageTreatments"].Rows[0]["TreatmentDate"];
                    }
                    else
                    {
                        request.date = (DateTime)ds.Tables["SEClaimMessageTreatments"].Rows[0]["PlannedTreatmentDate"];
                    }
                }

                // ATB usage needs a non-zero count; unlike in submission, all three fields are
                // filled here once that count is set.
                if (SeCMRow["ATBUsageCount"] != DBNull.Value && (int)SeCMRow["ATBUsageCount"] != 0)
                {
                    atbUsage.atbnumber = Functions.NotDBNullString(SeCMRow["ATBUsageCount"]);
                    atbUsage.teethcount = Functions.NotDBNullInt(SeCMRow["TeethCount"]).ToString();
                    atbUsage.untreatedteethcount = Functions.NotDBNullInt(SeCMRow["UntreatedTeethCount"]).ToString();

                    request.atbusage = atbUsage;
                }

                FullClaimRequest5TypeStbusage stbUsage = new FullClaimRequest5TypeStbusage();

                // The STB amount is sent as its stored decimal text, without the "#" rounding used
                // on submission, and the cause is sent even when it is zero; a DBNull cause
                // becomes an empty string.
                if (SeCMRow["STBAmount"] != DBNull.Value && ((decimal)SeCMRow["STBAmount"]) > 0)
                {
                    stbUsage.stbamountclaimed = SeCMRow["STBAmount"].ToString();
                    stbUsage.stbcause = SeCMRow["STBCause"].ToString();
                }

                // stbamountclaimed is non-null only when the branch above ran, so it serves as the
                // test for attaching STB usage.
                if (stbUsage.stbamountclaimed != null)
                    request.stbusage = stbUsage;


                request.treatment = new FullClaimRequest5TypeTreatment[ds.Tables["SEClaimMessageTreatments"].Rows.Count];
                for (int i = 0; i < ds.Tables["SEClaimMessageTreatments"].Rows.Count; i++)
                {
                    DataRow seTRow = ds.Tables["SEClaimMessageTreatments"].Rows[i];

                    request.treatment[i] = new FullClaimRequest5TypeTreatment();

                    request.treatment[i].itemid = Functions.NotDBNullInt(seTRow["ItemID"]).ToString();
                    request.treatment[i].diagnosis = Functions.NotDBNullString(seTRow["DiagnosisCode"]).PadLeft(4, '0');

                    if (seTRow["AlternateTreatmentCode"] != DBNull.Value &&
                        seTRow["AlternateTreatmentCode"].ToString().Length > 0)
                    {
                        request.treatment[i].treatment = Functions.NotDBNullString(seTRow["AlternateTreatmentCode"]);
                    }
                    else if (seTRow["TreatmentCode"] != DBNull.Value)
                    {
                        request.treatment[i].treatment = Functions.NotDBNullString(seTRow["TreatmentCode"]);
                    }

                    if (seTRow["Referral"] != DBNull.Value && int.Parse(seTRow["Referral"].ToString()) == 1)
                    {
                        request.treatment[i].referralSpecified = true;
                        request.treatment[i].referral = true;
                    }

                    // A missing tooth, or a missing or empty position, is sent as "NA" here, while
                    // submission sends whatever NotDBNullString returns.
                    if (seTRow["Tooth"] != DBNull.Value)
                    {
                        request.treatment[i].tooth = Functions.NotDBNullString(seTRow["Tooth"]);
                    }
                    else
                    {
                        request.treatment[i].tooth = "NA";
                    }

                    if (seTRow["Position"] != DBNull.Value && seTRow["Position"].ToString().Length > 0)
                    {
                        request.treatment[i].position = Functions.NotDBNullString(seTRow["Position"]);
                    }
                    else
                    {
                        request.treatment[i].position = "NA";
                    }

                    // The same round-to-even price rounding as in submission applies, so 13.5 is
                    // sent as "14".
                    request.treatment[i].price = Math.Round(Functions.NotDBNullDecimal(seTRow["Price"])).ToString();
                }
                
                DataSet dsDentalCareContracts = GetDentalCareContractByPatientID_V7(int.Parse(SeCMRow["PatientActor_ID"].ToString()), DentalCareContractCreationType.FK);
                // This is the same contract date check as in submission, but the loop below covers
                // every row of the treatment table.
                bool dateValid_1 = request.date > DateTime.MinValue && dsDentalCareContracts.Tables[0].Rows.Count > 0 && request.date < (DateTime)(dsDentalCareContracts.Tables[0].Rows[0]["StartDate"]);

                foreach (DataRow seCMTreatmentRow in ds.Tables["SEClaimMessageTreatments"].Rows)
                {
                    if (dsDentalCareContracts.Tables[0].Rows.Count > 0 && seCMTreatmentRow["Fordeling"].ToString() == "N" && !dateValid_1)
                    {
                        request.temporarilydisregardsubscription = true;
                        request.temporarilydisregardsubscriptionSpecified = true;
                        break;
                    }
                }

                // Null and ErrorResponseType answers become opusEx and are thrown after this try,
                // so GetOpusException does not wrap them a second time.
                response = ws.FKTVValidateClaimv5(request);

                if (response == null)
                {
                    opusEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else
                {
                    if (response.GetType() == typeof(OPUS.DataAccess.Dental.TandenV7.ErrorResponseType))
                    {
                        opusEx = GetOpusException_V7((OPUS.DataAccess.Dental.TandenV7.ErrorResponseType)response, true);
                    }
                }
            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }

            if (opusEx != null)
            {
                throw opusEx;
            }

            try
            {
                // Only a ValidateClaimResponse5Type updates the DataSet; any other non-error
                // answer returns null and changes nothing.
                if (response.GetType() == typeof(OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type))
                {
                    OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type claimResponseType5 =
                        (OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type)response;

                    DataView itemView = new DataView(ds.Tables["SeClaimMessageTreatments"]);
                    DataRow claimRow = ds.Tables["SeClaimMessage"].Rows[0];

                    // mark this row as validated!
                    claimRow["Validated"] = true;
                    claimRow["ValidatedDate"] = DateTime.Now;
                    // PatientID receives the identity string that was sent in Item, and RequestID
                    // receives the request id as text.
                    claimRow["PatientID"] = request.Item;
                    claimRow["RequestID"] = request.requestid;

                    // reset's all ValidationResult's in case we have new validations from TV
                    for (int i = 0; i < ds.Tables["SeClaimMessageTreatments"].Rows.Count; i++)
                    {
                        // Every treatment starts as "A" with an empty comment so that results from
                        // an earlier validation do not linger; items missing from the answer stay
                        // "A".
                        ds.Tables["SeClaimMessageTreatments"].Rows[i]["ValidationResult"] = "A";
                        ds.Tables["SeClaimMessageTreatments"].Rows[i]["ValidationResultComment"] = "";
                    }

                    // mark the items as validated
                    if (claimResponseType5.itemresult != null)
                    {
                        for (int i = 0; i < claimResponseType5.itemresult.Length; i++)
                        {
                            // The row filter is replaced on each pass, so itemView[0] is the first
                            // treatment whose ItemID equals the returned itemid.
                            itemView.RowFilter = "ItemID = " + claimResponseType5.itemresult[i].itemid;
                            if (itemView.Count > 0)
                            {
                                // The item's fte flag decides SubsidyType: 1 when it is set and 0
                                // otherwise.
                                if (claimResponseType5.itemresult[i].fte)
                                {
                                    itemView[0]["SubsidyType"] = 1;
                                }
                                else
                                {
                                    itemView[0]["SubsidyType"] = 0;
                                }

                                itemView[0]["ValidationResult"] = claimResponseType5.itemresult[i].status.ToString();
                                if (claimResponseType5.itemresult[i].reimbursementcomment != null)
                                {
                                    // Because the comments were reset to "" above, the stored text
                                    // is just the reimbursement comment unless the same itemid
                                    // appears twice in the answer.
                                    itemView[0]["ValidationResultComment"] = (itemView[0]["ValidationResultComment"] != System.DBNull.Value ? itemView[0]["ValidationResultComment"] : "") + claimResponseType5.itemresult[i].reimbursementcomment.ToString();
                                }
                            }
                        }
                    }

                    // add commentaries
                    if (claimResponseType5.commentary != null)
                    {
                        for (int i = 0; i < claimResponseType5.commentary.Length; i++)
                        {
                            int comId = claimResponseType5.commentary[i].id;
                            string comCode = claimResponseType5.commentary[i].code;
                            string comComment = claimResponseType5.commentary[i].commentary;
                        }
                    }

                    // The caller receives this same response object, which SaveClaimRequest_V7
                    // then applies to the DataSet again through UpdateSeClaimMessageTable_V7.
                    return claimResponseType5;
                }
                return null;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Skickar en ersättningsförfrågan till FK innan FK-filen ska skapas och sparar svaret i databasen.
        /// </summary>
        /// <param name="employeeLicenseID"></param>
        /// <param name="businessLicenseID"></param>
        /// <param name="customerID"></param>
        /// <param name="customerTVRID"></param>
        /// <param name="userID"></param>
        /// <returns></returns>
        public DataSet TandenValidateAndSaveClaimRequest_V7(string strUserSSN, int businessID,
                    string organizationNo, DataSet ds,
                    string country, string displayedPersonalNo,
                    string euCertificate, string passportNo,
                    int employeeLicenseID, int businessLicenseID,
                    int customerID, int customerTVRID, string recordTextPatient,
                    string recordTextTVR, int userID, decimal claimAmount,
                    FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            try
            {
                // With no claim row, neither the service nor the database is called.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                {
                    return ds;
                }

                //
                // Validate the claims
                //

                OPUS.DataAccess.Dental.TandenV7.ValidateClaimResponse5Type claimResponseType5 =
                    TandenValidateClaimRequest_V7(strUserSSN, businessID,
                    organizationNo, ref ds,
                    country, displayedPersonalNo,
                    euCertificate, passportNo, claimMode);

                // The validation result goes straight into the save, with the STB and STE amounts
                // passed as 0. A null validation result still reaches the save, where the claim
                // row update is skipped but a journal record is still attempted.
                return SaveClaimRequest_V7(ds, claimResponseType5,
                    employeeLicenseID, businessLicenseID, customerID,
                    customerTVRID, recordTextPatient,
                    recordTextTVR, userID, claimAmount, atbAmount, preassessment,
                    0, 0);
            }
            catch (Exception ex)
            {
                // Exceptions from both the validation and the save are wrapped once more through
                // GetOpusException before they reach the caller.
                throw GetOpusException(ex);
            }
        }
    }
}
