/*
 * Builds, sends and records dental claim requests against the TandenV4 web service, as partial
 * members of TandenFacade. TandenValidateClaimRequest_V4 and TandenSubmitAndSaveClaimRequest_V4
 * both turn an SEClaimMessage row and its SEClaimMessageTreatments rows into a
 * FullClaimRequest4Type. Each calls the service with the business's client certificate, turns null
 * or error responses and thrown exceptions into OpusException, and writes the outcome back into
 * the same DataSet. The save methods then persist the DataSet in one SqlTransaction through
 * UpdateSeClaimMessageTable_V4, and the longer overload also creates a journal record through
 * RecordModifier before committing. TandenValidateAndSaveClaimRequest_V4 chains validation and
 * saving, so the DataSet's rows are the state every step shares.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Xml.Serialization;
using OPUS.General;
using System.Web.Services.Protocols;
using Rallavik.BusinessLogic;
using OPUS.Main;
using System.Security.Cryptography.X509Certificates;
using ExceptionMessages = OPUS.General.Constants.ExceptionMessages;
using System.Net;
using OPUS.DataAccess.Dental;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        #region Tanden v4 method implementations
        /// <summary>
        /// Universalmetoden för TandenValidateClaimRequest 4,0
        /// </summary>
        /// <param name="strUserSSN">The person number to the user sending the request</param>
        /// <param name="businessID">The PK for our Business table</param>
        /// <param name="organizationNo">The organization number to sclinic</param>
        /// <param name="ds">A dataset containing data about the claim</param>
        /// <param name="country">The patient's country</param>
        /// <param name="displayedPersonalNo">The display personal number (i.e. could be different from the social security number)</param>
        /// <param name="euCertificate">The patient's EuCertificate (if they have one)</param>
        /// <param name="passportNo">The patient's passport number (if they have one)</param>
        /// <returns>A dataset containing response data</returns>
        public OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type TandenValidateClaimRequest_V4(string strUserSSN, int businessID, string organizationNo, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo, FKClaimMode claimMode)
        {
            // The request is created before the checks so the second half of the method can read
            // the sent identity and request ID back from it after the service call.
            TandenV4.FullClaimRequest4Type request4 = new TandenV4.FullClaimRequest4Type();
            OpusException returnException = null;
            TandenV4.ResponseType response4 = null;
            // VerifyData_V4 receives the organization number, the user's number and two fixed
            // values; when it returns false the method returns an empty response object, not null,
            // and no service call is made.
            if (!VerifyData_V4(organizationNo, strUserSSN, "33399699", "193801033907"))  // [TestPnr, cliniciD V4]
            {
                return new TandenV4.ValidateClaimResponse4Type();
            }
            try
            {
                // Only the first SEClaimMessage row is sent; with no rows the method returns null
                // before any network work.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                {
                    return null;
                }

                TandenV4.ATBUsageType2 ATBUsage = new TandenV4.ATBUsageType2();

                TandenV4.ItemChoiceType2 ItemChoice = new TandenV4.ItemChoiceType2();
                ItemChoice = TandenV4.ItemChoiceType2.socialsecuritynumber;

                // Validation uses WSDefaultTimeout, while submission uses WSCriticalTimeout; the
                // certificate for businessID is attached before the service is called.
                TandenV4.TandenService channel = new OPUS.DataAccess.Dental.TandenV4.TandenService(this.UrlEndpoint, WSDefaultTimeout);
                channel.ClientCertificates.Add(GetTandenCertificate_V4(businessID));

                DataRow claimRow = null;
                DataRow claimTreatmentRow = null;

                string newPatientIDValue = "";

                claimRow = ds.Tables["SEClaimMessage"].Rows[0];

                // ItemChoice starts as socialsecuritynumber and GetPatientIdentity_V4 may change
                // it through ref; the pair is later copied to ItemElementName and Item, so the
                // identity value is sent together with its matching kind.
                newPatientIDValue = GetPatientIdentity_V4((int)claimRow["PatientActor_ID"], ref ItemChoice, country, displayedPersonalNo, euCertificate, passportNo);

                // An existing RequestID is reused; otherwise a new GUID is created and written
                // back to the row as a Guid, so a later validate or submit of the same row sends
                // the same ID.
                if (claimRow["RequestID"] != DBNull.Value)
                {
                    request4.requestid = claimRow["RequestID"].ToString();
                }
                else
                {
                    request4.requestid = System.Guid.NewGuid().ToString();
                    claimRow["RequestID"] = new System.Guid(request4.requestid);
                }

                // The external ID is always identical to the request ID.
                request4.externalid = request4.requestid;
                request4.productname = _productname;
                request4.versionnumber = _productVersion;
                // Dashes and spaces are stripped, so "12345-678 9" becomes "123456789"; the user
                // and dentist numbers only lose dashes.
                request4.organizationnumber = organizationNo.Replace("-", "");
                request4.organizationnumber = request4.organizationnumber.Replace(" ", "");
                request4.clinicid = Functions.NotDBNullInt(claimRow["ClinicID"]).ToString();
                request4.vendorname = _vendorname;
                request4.userid = strUserSSN.Replace("-", "");
                request4.dentistid = Functions.NotDBNullString(claimRow["ProviderSocialInsuranceNo"]).Replace("-", "");
                request4.highcostreset = OPUS.General.Functions.NotDBNullBool(claimRow["HighCostResetFlag"]);
                // The invoked-interface value is the enum member's text and marks this request as
                // a validation rather than a submission.
                request4.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV4.RequestTypeShsinvokedinterface.ValidateClaimv4.ToString();

                request4.ItemElementName = ItemChoice;
                request4.Item = newPatientIDValue;

                // A late reason is sent only when the column is non-empty, with DBNull treated as
                // empty.
                if (Functions.NotDBNullString(claimRow["LateReason"]) != "") request4.latesendingreason = claimRow["LateReason"].ToString();

                // A ClaimID of DBNull or the text "0" leaves claimid unset, so an unnumbered claim
                // is validated without one.
                if (claimRow["ClaimID"] != DBNull.Value && claimRow["ClaimID"].ToString() != "0")
                    request4.claimid = Functions.NotDBNullString(claimRow["ClaimID"]);

                // The claim date comes from the first treatment row only: TreatmentDate in
                // RegularValidateSubmit mode and PlannedTreatmentDate in every other mode. With no
                // treatment rows the date stays unset.
                if (ds.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
                {
                    if (claimMode == FKClaimMode.RegularValidateSubmit)
                    {
                        request4.date = (DateTime)ds.Tables["SEClaimMessageTreatments"].Rows[0]["TreatmentDate"];
                    }
                    else
                    {
                        request4.date = (DateTime)ds.Tables["SEClaimMessageTreatments"].Rows[0]["PlannedTreatmentDate"];
                    }
                }
                // ATB usage is attached only when ATBUsageCount is non-null and non-zero; missing
                // teeth counts are then sent as "0" through NotDBNullInt instead of being left
                // out, unlike the submit path.
                if (claimRow["ATBUsageCount"] != DBNull.Value && (int)claimRow["ATBUsageCount"] != 0)
                {
                    ATBUsage.atbnumber = Functions.NotDBNullString(claimRow["ATBUsageCount"]);
                    ATBUsage.teethcount = Functions.NotDBNullInt(claimRow["TeethCount"]).ToString();
                    ATBUsage.untreatedteethcount = Functions.NotDBNullInt(claimRow["UntreatedTeethCount"]).ToString();

                    request4.atbusage = ATBUsage;
                }

                // Stb changes
                TandenV4.FullClaimRequest4TypeStbusage stb = new TandenV4.FullClaimRequest4TypeStbusage();
                // STB data is filled only for a positive amount; a DBNull stbcause becomes an
                // empty string through ToString.
                if (claimRow["StbAmount"] != DBNull.Value && (decimal)claimRow["StbAmount"] > 0)
                {
                    stb.stbamountclaimed = claimRow["StbAmount"].ToString();
                    stb.stbcause = claimRow["stbcause"].ToString();
                }
                // The STB block is attached only when an amount was set, so a zero or missing
                // StbAmount sends no stbusage.
                if (stb.stbamountclaimed != null)
                {
                    request4.stbusage = stb;
                }
                    
                // One treatment entry is built per row of the whole SEClaimMessageTreatments
                // table, in table order.
                request4.treatment = new TandenV4.FullClaimRequest4TypeTreatment[ds.Tables["SEClaimMessageTreatments"].Rows.Count];

                for (int i = 0; i < ds.Tables["SEClaimMessageTreatments"].Rows.Count; i++)
                {
                    claimTreatmentRow = ds.Tables["SEClaimMessageTreatments"].Rows[i];

                    request4.treatment[i] = new TandenV4.FullClaimRequest4TypeTreatment();

                    request4.treatment[i].itemid = Functions.NotDBNullInt(claimTreatmentRow["ItemID"]).ToString();
                    // Diagnosis codes are left-padded with zeros to four characters, so "21"
                    // becomes "0021"; longer codes stay as they are.
                    request4.treatment[i].diagnosis = Functions.NotDBNullString(claimTreatmentRow["DiagnosisCode"]).PadLeft(4, '0');

                    // A non-empty AlternateTreatmentCode takes precedence over TreatmentCode; if
                    // both are DBNull the treatment code stays unset.
                    if (claimTreatmentRow["AlternateTreatmentCode"] != DBNull.Value && claimTreatmentRow["AlternateTreatmentCode"].ToString().Length != 0)
                    {
                        request4.treatment[i].treatment = Functions.NotDBNullString(claimTreatmentRow["AlternateTreatmentCode"]);
                    }
                    else if (claimTreatmentRow["TreatmentCode"] != DBNull.Value)
                    {
                        request4.treatment[i].treatment = Functions.NotDBNullString(claimTreatmentRow["TreatmentCode"]);
                    }

                    // Referral is sent only when the column parses to 1; the Specified flag is set
                    // too, because the serializer writes the value only when it is true.
                    if (claimTreatmentRow["Referral"] != DBNull.Value && int.Parse(claimTreatmentRow["Referral"].ToString()) == 1)
                    {
                        request4.treatment[i].referralSpecified = true;
                        request4.treatment[i].referral = true;
                    }

                    // Missing tooth values are sent as "NA" here, whereas the submit path sends
                    // empty strings.
                    if (claimTreatmentRow["Tooth"] != DBNull.Value)
                    {
                        request4.treatment[i].tooth = Functions.NotDBNullString(claimTreatmentRow["Tooth"]);
                    }
                    else
                    {
                        request4.treatment[i].tooth = "NA";
                    }

                    // Position falls back to "NA" both for DBNull and for an empty string.
                    if (claimTreatmentRow["Position"] != DBNull.Value)
                    {
                        if (claimTreatmentRow["Position"].ToString().Length != 0)
                        {
                            request4.treatment[i].position = Functions.NotDBNullString(claimTreatmentRow["Position"]);
                        }
                        else
                        {
                            request4.treatment[i].position = "NA";
                        }
                    }
                    else
                    {
                        request4.treatment[i].position = "NA";
                    }
                    // Price is rounded to a whole number with Math.Round on decimal, which rounds
                    // halves to even: 149.5 becomes "150" and 150.5 also becomes "150".
                    request4.treatment[i].price = Math.Round(Functions.NotDBNullDecimal(claimTreatmentRow["Price"])).ToString();
                }

                // The patient's FK-type dental care contracts decide below whether the
                // subscription is temporarily disregarded.
                DataSet DSDentalCareContract = GetDentalCareContractByPatientID_V4((int.Parse(claimRow["PatientActor_ID"].ToString())), DentalCareContractCreationType.FK);

                foreach (DataRow drClaimTreatment in ds.Tables["SEClaimMessageTreatments"].Rows)
                {
                    // The flag is set when the patient has at least one contract row and any
                    // treatment row has Fordeling equal to "N"; the loop stops at the first such
                    // row.
                    if (DSDentalCareContract.Tables[0].Rows.Count > 0 && drClaimTreatment["Fordeling"].ToString() == "N")
                    {
                        request4.temporarilydisregardsubscription = true;
                        request4.temporarilydisregardsubscriptionSpecified = true;
                        break;
                    }
                }
              
                // A null response or an ErrorResponseType is not thrown here but kept in
                // returnException, so it skips the catch below and is thrown unchanged after it.
                response4 = channel.FKTVValidateClaimv4(request4);
                if (response4 == null)
                {
                    returnException = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (response4.GetType() == typeof(TandenV4.ErrorResponseType))
                {
                    returnException = GetOpusException_V4((TandenV4.ErrorResponseType)response4, true);
                }
            }
            catch (Exception ex)
            {
                OpusException opEx = null;
                // Exceptions are classified by exact type, so a subclass of WebException or
                // SoapException falls to the general branch; an OpusException passes through as it
                // is.
                if (ex.GetType() == typeof(System.Net.WebException))
                {
                    opEx = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                }
                else if (ex.GetType() == typeof(SoapException))
                {
                    opEx = GetOpusException_V4((SoapException)ex, true);
                }
                else if (ex.GetType() == typeof(OpusException))
                {
                    opEx = (OpusException)ex;
                }
                else
                {
                    opEx = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }
                throw opEx;
            }

            // Past this line the response is neither null nor an error response.
            if (returnException != null) throw returnException;

            // result response and treatment process	
            try
            {
                // Any response type other than ValidateClaimResponse4Type returns null without
                // touching the DataSet.
                if (response4.GetType() == typeof(TandenV4.ValidateClaimResponse4Type))
                {

                    TandenV4.ValidateClaimResponse4Type validateClaimResponse4Type = (TandenV4.ValidateClaimResponse4Type)response4;
                    // The table is looked up as "SeClaimMessageTreatments" here; DataSet table
                    // lookup ignores case when only one table matches, so this resolves to the
                    // same table as "SEClaimMessageTreatments".
                    DataView dvTreatment = new DataView(ds.Tables["SeClaimMessageTreatments"]);
                    DataRow claimMessage = ds.Tables["SeClaimMessage"].Rows[0];

                    // Marks the claim validated and records the identity value and request ID that
                    // were actually sent.
                    claimMessage["Validated"] = true;
                    claimMessage["ValidatedDate"] = System.DateTime.Now;
                    claimMessage["PatientID"] = request4.Item;
                    claimMessage["RequestID"] = request4.requestid;

                    // Every treatment first gets status A with an empty comment, so items the
                    // service does not mention count as accepted and comments from an earlier
                    // validation are cleared.
                    for (int i = 0; i < ds.Tables["SeClaimMessageTreatments"].Rows.Count; i++)
                    {

                        ds.Tables["SeClaimMessageTreatments"].Rows[i]["ValidationResult"] = TandenV4.ValidateClaimItemStatusType.A.ToString();
                        ds.Tables["SeClaimMessageTreatments"].Rows[i]["ValidationResultComment"] = "";

                    }
                    if (validateClaimResponse4Type.itemresult != null)
                    {
                        for (int i = 0; i < validateClaimResponse4Type.itemresult.Length; i++)
                        {
                            // Each item result is matched to a treatment by ItemID through the
                            // view's filter; for itemid 7 the filter is "ItemID = 7". Only the
                            // first matching row is updated, and results with no matching row are
                            // skipped.
                            dvTreatment.RowFilter = "ItemID = " + validateClaimResponse4Type.itemresult[i].itemid;
                            if (dvTreatment.Count > 0)
                            {
                                dvTreatment[0]["ValidationResult"] = validateClaimResponse4Type.itemresult[i].status.ToString();
                                if (validateClaimResponse4Type.itemresult[i].reimbursementcomment != null)
                                {
                                    // Reimbursement comments are appended with no separator, so
                                    // two results for the same item end up joined in one comment.
                                    dvTreatment[0]["ValidationResultComment"] = dvTreatment[0]["ValidationResultComment"] + validateClaimResponse4Type.itemresult[i].reimbursementcomment.ToString();
                                }
                            }
                        }
                    }

                    if (validateClaimResponse4Type.commentary != null)
                    {
                        for (int i = 0; i < validateClaimResponse4Type.commentary.Length; i++)
                        {
                            string AttachmentId = validateClaimResponse4Type.commentary[i].id;
                            string ExternalIdentifier = validateClaimResponse4Type.commentary[i].code;
                            string CommentaryText = validateClaimResponse4Type.commentary[i].commentary;
                        }

                    }
                    
                    // The caller receives the same response object whose results were just copied
                    // into ds.
                    return validateClaimResponse4Type;
                }
                else
                {
                    return null;
                }

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Persists a validated claim and creates its journal record in one transaction: the claim
        /// tables are saved first, then either a preassessment record or a TVR record is created,
        /// and the transaction commits only when the record call returns a non-zero ID. stbAmount
        /// is 0 when omitted.
        /// </summary>
        public DataSet SaveClaimRequest_V4(DataSet ds, OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type claimResponseType4, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount = 0)
        {
            // With no claim row no connection is opened and the DataSet comes back unchanged.
            if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
            {
                return ds;
            }
            string commentString = "";

            var connString = this.LoginInfo.ConnectionString;
            SqlConnection sqlConn = new SqlConnection(connString);
            sqlConn.Open();
            // The connection and transaction are passed by ref to every helper so all writes share
            // one transaction; the finally block disposes the connection on every path.
            SqlTransaction sqlTransaction = sqlConn.BeginTransaction();

            try
            {
                // When claimResponseType4 is null the helper returns false without saving, yet
                // record creation below still runs. The helper may replace ds with the DataSet its
                // save returns, and that DataSet is what this method returns.
                UpdateSeClaimMessageTable_V4(ref sqlConn, ref sqlTransaction, ref ds, claimResponseType4);

                RecordModifier recordModifier = new RecordModifier();
                recordModifier.LoginInfo = this.LoginInfo;

                DataSet journalReceipts = new DataSet();
                // The Journal table in journalReceipts is handed to the record methods; it is not
                // returned to the caller.
                journalReceipts.Tables.Add("Journal");
                int FKTVR = 0;

                // Preassessment takes only the patient record text; the TVR text, claim, ATB and
                // STB amounts are used only by the other branch.
                if (preassessment)
                {
                    FKTVR = recordModifier.CreateSePreassessmentRecord(ref sqlConn,
                    ref sqlTransaction,
                    journalReceipts,
                    employeeLicenseID,
                    businessLicenseID,
                    customerID,
                    recordTextPatient,
                    userID,
                    (int)ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"]);
                }
                else
                {
                    // Without the high-cost reset flag this stays at DateTime's default value and
                    // commentString stays empty.
                    DateTime highCostResetDate = new DateTime();
                    // A DBNull HighCostResetFlag counts as false.
                    if (Functions.NotDBNullBool(ds.Tables["SeClaimMessage"].Rows[0]["HighCostResetFlag"]))
                    {
                        // The reset date is the first treatment's date moved to one minute past
                        // midnight, so a treatment at 14:30 yields 00:01 on the same day; the
                        // comment shows it in the current culture's short date format.
                        highCostResetDate = (DateTime)ds.Tables["SeClaimMessageTreatments"].Rows[0]["treatmentDate"];
                        highCostResetDate = new DateTime(highCostResetDate.Year, highCostResetDate.Month, highCostResetDate.Day, 0, 1, 0);
                        commentString = "Ersättningsperiod påbörjad, Datum " + highCostResetDate.ToShortDateString();
                    }

                    // ATBUsageCount is read through NotDBNullInt, so a DBNull count is passed as
                    // 0.
                    FKTVR = recordModifier.CreateSeTVR2008Record(ref sqlConn,
                        ref sqlTransaction,
                        journalReceipts,
                        employeeLicenseID,
                        businessLicenseID,
                        customerID,
                        customerTVRID,
                        recordTextPatient,
                        recordTextTVR,
                        userID,
                        (int)ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"],
                        claimAmount,
                    highCostResetDate,
                    commentString,
                    0,
                    Functions.NotDBNullInt(ds.Tables["SEClaimMessage"].Rows[0]["ATBUsageCount"]),
                    atbAmount,
                    stbAmount,
                    0);
                }

                // A zero ID from the record method rolls back everything, including the claim save
                // above, but ds is still returned with its in-memory changes and no exception is
                // raised.
                if (FKTVR != 0)
                {
                    sqlTransaction.Commit();
                }
                else
                {
                    sqlTransaction.Rollback();
                }

                return ds;
            }

            catch (Exception ex)
            {
                // Any failure rolls back first; a SOAP fault is wrapped using the text of its
                // Detail element, and other exceptions using their message.
                sqlTransaction.Rollback();
                OpusException opEx = null;
                if (ex.GetType() == typeof(WebException))
                {
                    opEx = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                }
                else if (ex.GetType() == typeof(SoapException))
                {
                    SoapException soapEx = (SoapException)ex;
                    opEx = new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, soapEx);
                }
                else
                {
                    opEx = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }
                throw opEx;
            }
            finally
            {
                sqlConn.Dispose();
            }
        }

        /// <summary>
        /// Saves only the claim tables from a validation response, in one transaction, without
        /// creating a journal record.
        /// </summary>
        public DataSet SaveClaimRequest_V4(DataSet ds, OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type claimResponseType4)
        {
            if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
            {
                return ds;
            }
            var connString = this.LoginInfo.ConnectionString;
            SqlConnection sqlConn = new SqlConnection(connString);
            sqlConn.Open();
            SqlTransaction sqlTransaction = sqlConn.BeginTransaction();

            try
            {
                UpdateSeClaimMessageTable_V4(ref sqlConn, ref sqlTransaction, ref ds, claimResponseType4);
                // The commit runs even when the helper saved nothing because the response was
                // null.
                sqlTransaction.Commit();

                return ds;
            }
            catch (Exception ex)
            {
                sqlTransaction.Rollback();
                OpusException opEx = null;
                if (ex.GetType() == typeof(System.Net.WebException))
                {
                    opEx = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                }
                else if (ex.GetType() == typeof(SoapException))
                {
                    SoapException soapEx = (SoapException)ex;
                    opEx = new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, soapEx);
                }
                else
                {
                    opEx = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);

                }
                throw opEx;
            }
            finally
            {
                sqlConn.Dispose();
            }
        }


        /// <summary>
        /// Validates the first claim row with the service and then saves it with a journal record
        /// through the longer SaveClaimRequest_V4 overload; both steps share the DataSet, so row
        /// changes made during validation reach the save.
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest_V4(string strUserSSN, int businessID, string organizationNo, DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo,
            int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal
            claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {

            try
            {
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                {
                    return ds;
                }

                // Whatever validation returns, including null or the empty response, is handed on
                // to the save.
                TandenV4.ValidateClaimResponse4Type claimResponseType4 = TandenValidateClaimRequest_V4(strUserSSN, businessID, organizationNo, ref ds, country, displayedPersonalNo, euCertificate, passportNo, claimMode);
                // stbAmount is passed as 0, so this path records no STB amount in the journal
                // record.
                return SaveClaimRequest_V4(ds, claimResponseType4, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, 0);
            }
            catch (Exception ex)
            {
                // OpusExceptions already raised by either step pass through unchanged; other types
                // are wrapped the same way as in the steps.
                OpusException opEx = null;
                if (ex.GetType() == typeof(System.Net.WebException))
                {
                    opEx = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                }
                else if (ex.GetType() == typeof(SoapException))
                {
                    SoapException soapEx = (SoapException)ex;
                    opEx = new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, soapEx);
                }
                else if (ex.GetType() == typeof(OpusException))
                {
                    opEx = (OpusException)ex;
                }
                else
                {
                    opEx = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }
                throw opEx;
            }
        }

        /// <summary>
        /// Copies the service's claim amount and per-item results into the claim tables, then saves
        /// them through TandenModifier.SaveSEClaimMessage_V3 inside the caller's transaction.
        /// Returns true when the save ran, false when the response is null or the save was skipped.
        /// </summary>
        private bool UpdateSeClaimMessageTable_V4(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, ref DataSet ds, OPUS.DataAccess.Dental.TandenV4.ValidateClaimResponse4Type claimResponseType4)
        {

            // Always works on the first claim row.
            DataRow claimRow = ds.Tables["SeClaimMessage"].Rows[0];
            DataRow[] treatmentRows = null;

            if (claimResponseType4 == null)
            {
                return false;
            }

            // The claim amount is stored as the service returned it.
            claimRow["OpusClaimAmountResult"] = claimResponseType4.claimamount;

            bool updateTreatment = true;



            if (claimResponseType4.itemresult != null)
            {
                for (int i = 0; i < claimResponseType4.itemresult.Length; i++)
                {
                    // Results are matched by ItemID with DataTable.Select; only the first matching
                    // treatment row is updated, unmatched results are ignored, and comments are
                    // appended to the existing text.
                    treatmentRows = ds.Tables["SeClaimMessageTreatments"].Select("ItemID = " + claimResponseType4.itemresult[i].itemid);
                    if (treatmentRows.Length != 0)
                    {
                        treatmentRows[0]["ValidationResult"] = claimResponseType4.itemresult[i].status;
                        if (claimResponseType4.itemresult[i].reimbursementcomment != null)
                        {
                            treatmentRows[0]["ValidationResultComment"] = treatmentRows[0]["ValidationResultComment"] + claimResponseType4.itemresult[i].reimbursementcomment.ToString();
                        }

                        // Any item with status D turns updateTreatment off.
                        if (claimResponseType4.itemresult[i].status == TandenV4.ValidateClaimItemStatusType.D)
                        {
                            updateTreatment = false;
                        }
                    }
                }
            }

            // The save is skipped only when some item has status D and the DataSet holds no
            // pending changes; otherwise it runs, and ds is replaced by the DataSet the save
            // returns.
            if (updateTreatment || ds.HasChanges())
            {
                TandenModifier tandenModifier = new TandenModifier();
                tandenModifier.LoginInfo = this.LoginInfo;
                ds = tandenModifier.SaveSEClaimMessage_V3(ref sqlConn, ref sqlTransaction, ds);
                return true;
            }
            return false;

        }

        /// <summary>
        /// Submits the claim row at currentRow to the service and, on a receipt, marks it submitted
        /// and saves it in a new transaction. The request is built like the validation request,
        /// with different defaults for several fields.
        /// </summary>
        public DataSet TandenSubmitAndSaveClaimRequest_V4(string strUserSSN, int businessID, string organizationNo, int currentRow, DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OpusException returnException = null;
            TandenV4.ResponseType response4 = null;
            SqlTransaction sqlTransaction = null;
            SqlConnection sqlConn = null;

            // The same VerifyData_V4 check as in validation; on failure ds is returned unchanged
            // without contacting the service.
            if (!VerifyData_V4(organizationNo, strUserSSN, "33399699", "193801033907"))
            {
                return ds;
            }
            try
            {
                // Submission needs at least one claim row and one treatment row.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1 || ds.Tables["SEClaimMessageTreatments"].Rows.Count < 1)
                {
                    return ds;
                }
                // CheckTVRRecord_V4 must return at least two Journal rows for the claim; with
                // fewer, the submit is refused with an OpusException of type Tanden before any
                // request is built.
                if (CheckTVRRecord_V4(Functions.NotDBNullInt(ds.Tables["SEClaimMessage"].Rows[currentRow]["SEClaimMessageID"])).Tables["Journal"].Rows.Count < 2)
                {
                    throw new OpusException("TVR borttagen från patientens journal eller FK journal", OpusExceptionType.Tanden, new Exception());
                }

                TandenV4.ATBUsageType2 ATBUsage = new TandenV4.ATBUsageType2();

                // Stb changes
                TandenV4.FullClaimRequest4TypeStbusage stb = new TandenV4.FullClaimRequest4TypeStbusage();

                TandenV4.FullClaimRequest4Type request4 = new TandenV4.FullClaimRequest4Type();

                TandenV4.ItemChoiceType2 ItemChoice = new TandenV4.ItemChoiceType2();
                ItemChoice = TandenV4.ItemChoiceType2.socialsecuritynumber;

                // WSCriticalTimeout applies to the submit call.
                TandenV4.TandenService channel = new OPUS.DataAccess.Dental.TandenV4.TandenService(this.UrlEndpoint, WSCriticalTimeout);
                channel.ClientCertificates.Add(GetTandenCertificate_V4(businessID));

                DataRow claimRow = null;
                DataRow claimTreatmentRow = null;

                string newPatientIDValue = "";

                // The claim row is taken from currentRow, so currentRow must be a valid index into
                // SEClaimMessage.
                claimRow = ds.Tables["SEClaimMessage"].Rows[currentRow];

                newPatientIDValue = GetPatientIdentity_V4((int)claimRow["PatientActor_ID"], ref ItemChoice, country, displayedPersonalNo, euCertificate, passportNo);


                if (claimRow["RequestID"] != DBNull.Value)
                {
                    request4.requestid = claimRow["RequestID"].ToString();
                }
                else
                {
                    request4.requestid = System.Guid.NewGuid().ToString();
                    claimRow["RequestID"] = new System.Guid(request4.requestid);
                }

                // Here any non-blank ClaimID is sent, including "0", unlike the validation path
                // which leaves "0" out.
                if (claimRow["ClaimID"] != DBNull.Value && claimRow["ClaimID"].ToString().Trim() != "")
                    request4.claimid = claimRow["ClaimID"].ToString();

                request4.externalid = request4.requestid;
                request4.productname = _productname;
                request4.versionnumber = _productVersion;
                request4.organizationnumber = organizationNo.Replace("-", "");
                request4.organizationnumber = request4.organizationnumber.Replace(" ", "");
                request4.clinicid = Functions.NotDBNullInt(claimRow["ClinicID"]).ToString();
                request4.vendorname = _vendorname;
                request4.userid = strUserSSN.Replace("-", "");
                request4.dentistid = Functions.NotDBNullString(claimRow["ProviderSocialInsuranceNo"]).Replace("-", "");
                request4.highcostreset = OPUS.General.Functions.NotDBNullBool(claimRow["HighCostResetFlag"]);
                request4.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV4.RequestTypeShsinvokedinterface.SubmitClaimv4.ToString();

                request4.ItemElementName = ItemChoice;
                request4.Item = newPatientIDValue;

                if (Functions.NotDBNullString(claimRow["LateReason"]) != "") request4.latesendingreason = claimRow["LateReason"].ToString();

                // CheckUniqueBusinessClinicID_V4 gets the clinic ID and business; any row in its
                // Business table stops the submit with an OpusException before the service is
                // called.
                DataSet ClinicInfo = CheckUniqueBusinessClinicID_V4(request4.clinicid, businessID);

                if (ClinicInfo.Tables["Business"].Rows.Count > 0) 
                    throw new OpusException("Angivet klinikID (" + request4.clinicid + ") finns registrerat på fler än ett företag i databasen.\nKontakta support för att få hjälp!");

                // ATB usage is attached for a positive count; each count field is copied only when
                // present, so a missing one stays unset.
                if (Functions.NotDBNullInt(claimRow["ATBUsageCount"]) > 0)
                {
                    if (claimRow["ATBUsageCount"] != DBNull.Value)
                    {
                        ATBUsage.atbnumber = claimRow["ATBUsageCount"].ToString();
                    }
                    if (claimRow["TeethCount"] != DBNull.Value)
                    {
                        ATBUsage.teethcount = claimRow["TeethCount"].ToString();
                    }
                    if (claimRow["UntreatedTeethCount"] != DBNull.Value)
                    {
                        ATBUsage.untreatedteethcount = claimRow["UntreatedTeethCount"].ToString();
                    }

                    request4.atbusage = ATBUsage;
                }

                // STB data is sent only when the amount is positive and STBCause is non-null and
                // non-zero; a positive amount without a cause sends no stbusage.
                if (claimRow["STBAmount"] != DBNull.Value)
                {
                    decimal stbamount = System.Convert.ToDecimal(claimRow["STBAmount"]);
                    if (stbamount > 0)
                    {
                        // The "#" format gives a whole number with no decimals, so 1234.56 becomes
                        // "1235".
                        stb.stbamountclaimed = stbamount.ToString("#");
                        if (claimRow["STBCause"] != DBNull.Value && (int)claimRow["STBCause"] != 0)
                        {
                            stb.stbcause = claimRow["STBCause"].ToString();
                            request4.stbusage = stb;
                        }
                    }
                }
                // Treatments come from the claim row's child rows through the relation named
                // "SeClaimMessageTreatments", so only this claim's treatments are sent.
                DataRow[] TreatmentRows = claimRow.GetChildRows("SeClaimMessageTreatments");

                request4.treatment = new TandenV4.FullClaimRequest4TypeTreatment[TreatmentRows.Length];

                for (int i = 0; i < TreatmentRows.Length; i++)
                {
                    claimTreatmentRow = TreatmentRows[i];

                    request4.treatment[i] = new TandenV4.FullClaimRequest4TypeTreatment();

                    request4.treatment[i].itemid = Functions.NotDBNullInt(claimTreatmentRow["ItemID"]).ToString();
                    request4.treatment[i].diagnosis = Functions.NotDBNullString(claimTreatmentRow["DiagnosisCode"]).PadLeft(4, '0');

                    if (claimTreatmentRow["AlternateTreatmentCode"] != DBNull.Value && claimTreatmentRow["AlternateTreatmentCode"].ToString().Length != 0)
                    {
                        request4.treatment[i].treatment = Functions.NotDBNullString(claimTreatmentRow["AlternateTreatmentCode"]);
                    }
                    else if (claimTreatmentRow["TreatmentCode"] != DBNull.Value)
                    {
                        request4.treatment[i].treatment = Functions.NotDBNullString(claimTreatmentRow["TreatmentCode"]);
                    }

                    if (claimTreatmentRow["Referral"] != DBNull.Value && int.Parse(claimTreatmentRow["Referral"].ToString()) == 1)
                    {
                        request4.treatment[i].referralSpecified = true;
                        request4.treatment[i].referral = true;
                    }

                    // Missing tooth and position values are sent as empty strings here rather than
                    // "NA".
                    request4.treatment[i].tooth = Functions.NotDBNullString(claimTreatmentRow["Tooth"]);
                    request4.treatment[i].position = Functions.NotDBNullString(claimTreatmentRow["Position"]);
                    request4.treatment[i].price = Math.Round(Functions.NotDBNullDecimal(claimTreatmentRow["Price"])).ToString();
                }

                // The claim date is always the first child row's TreatmentDate;
                // PlannedTreatmentDate is not used when submitting.
                if (TreatmentRows.Length != 0) {
                    request4.date = (DateTime)TreatmentRows[0]["TreatmentDate"];
                }

                
                DataSet DSDentalCareContract = GetDentalCareContractByPatientID_V4((int.Parse(claimRow["PatientActor_ID"].ToString())), DentalCareContractCreationType.FK);
                
                // This loop scans every row in the treatment table, not only the child rows sent
                // above.
                foreach (DataRow drClaimTreatment in ds.Tables["SEClaimMessageTreatments"].Rows)
                {
                    if (DSDentalCareContract.Tables[0].Rows.Count > 0 && drClaimTreatment["Fordeling"].ToString() == "N")
                    {
                        request4.temporarilydisregardsubscription = true;
                        request4.temporarilydisregardsubscriptionSpecified = true;
                        break;
                    }
                }
                

                // As in validation, null and error responses are stored and thrown after the catch
                // without wrapping.
                response4 = channel.FKTVSubmitClaimv4(request4);

                if (response4 == null)
                {
                    returnException = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (response4.GetType() == typeof(TandenV4.ErrorResponseType))
                {
                    returnException = GetOpusException_V4((TandenV4.ErrorResponseType)response4, true);
                }
            }
            catch (Exception ex)
            {
                OpusException opEx = null;
                if (ex.GetType() == typeof(System.Net.WebException))
                {
                    opEx = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                }
                else if (ex.GetType() == typeof(SoapException))
                {
                    SoapException soapEx = (SoapException)ex;
                    opEx = new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, soapEx);
                }
                else if (ex.GetType() == typeof(OpusException))
                {
                    opEx = (OpusException)ex;
                }
                else
                {
                    opEx = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }
                throw opEx;
            }

            if (returnException != null) throw returnException;

            // result response and treatment process	
            try
            {
                // A non-error response is cast directly to ReceiptType; any other type makes the
                // cast throw, which reaches the catch below before a connection exists.
                TandenV4.ReceiptType receiptType4 = (TandenV4.ReceiptType)response4;
                DataRow claimMessage = ds.Tables["SeClaimMessage"].Rows[currentRow];
                // The request ID from the receipt replaces the stored one.
                claimMessage["RequestID"] = new System.Guid(receiptType4.requestid);
                claimMessage["Submitted"] = true;
                claimMessage["SubmittedDate"] = System.DateTime.Now;

                // A claim with a non-zero preassessment status is moved to the Saved status once
                // submitted.
                if (Functions.NotDBNullInt(claimMessage["PreAssessmentClaimStatus"]) != 0)
                {
                    claimMessage["PreAssessmentClaimStatus"] = PreAssessmentClaimStatusType.Saved;
                }

                // The connection is opened only after a receipt, so nothing is written to the
                // database if the service call fails.
                sqlConn = new SqlConnection(this.LoginInfo.ConnectionString);
                sqlConn.Open();
                sqlTransaction = sqlConn.BeginTransaction();

                // This call runs inside the new transaction, and the commit follows only if it
                // returns without throwing.
                UpdateSeClaimMessageTable_V4(ref sqlConn, ref sqlTransaction, ref ds);
                sqlTransaction.Commit();

                return ds;
            }
            catch (Exception ex)
            {
                // The rollback runs only if the transaction was started, and the connection is
                // disposed in finally only if it was created.
                if (sqlTransaction != null) sqlTransaction.Rollback();
                throw ex;
            }
            finally
            {
                if (sqlConn != null) sqlConn.Dispose();
            }
        }
        #endregion
    }
}
