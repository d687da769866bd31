/*
 * Submits dental claims, reversals, pre-assessments, STB pre-assessments and statistical visits to
 * the Tanden web service, then records each accepted request in the database. Every public method
 * follows the same path: build a typed request from the SEClaimMessage rows or the given row,
 * attach the business's client certificate to a new TandenService, and call the service. A null
 * reply or an ErrorResponseType becomes an OpusException, which is thrown after the first try so
 * it is not wrapped a second time. A receipt marks the row as submitted, and
 * UpdateSeClaimMessageTable_V8 saves it inside a SQL transaction.
 */
using OPUS.DataAccess;
using OPUS.Main;
using OPUS.General;
using System.Web.Services;
using System.Security.Cryptography.X509Certificates;
using System.Data;
using System.Data.SqlClient;
using System;
using OPUS.DataAccess.Dental.TandenV8;
using Gender = OPUS.DataAccess.Dental.TandenV8.Gender; // 022 OPUS.Main has a Gender of its own (006)
using log4net;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : OPUS.DataAccess.Base
    {
        #region Submit

        /// <summary>
        /// Sends the claim at currentRow, with its treatment child rows, as a SubmitClaimv6
        /// request, then saves the receipt data. It returns ds unchanged when verification fails or
        /// either table is empty. Otherwise it returns the DataSet produced by the save, which may
        /// be a different instance from the one passed in.
        /// </summary>
        public DataSet TandenSubmitAndSaveClaimRequest_V8(string strUserSSN, int businessID, string organizationNo, int currentRow, DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo, TreatmentPerformedType treatmentPerformedType, DentistRoleType dentistRoleType)
        {
            // Holds a service-level failure so it can be thrown after the first try block, outside
            // the catch that wraps every exception through GetOpusException.
            OPUS.General.OpusException opusEx = null;
            OPUS.DataAccess.Dental.TandenV8.ResponseType response = null;
            SqlTransaction transaction = null; 
            SqlConnection sqlCon = null; 

            var noUSER = "SERVICE_USER_PLACEHOLDER";
            var noPW = "SERVICE_PASSWORD_PLACEHOLDER";

            // A false result from verification ends the call quietly, with no service call and no
            // exception, and the caller gets its own DataSet back.
            if (!VerifyData_V8(organizationNo, strUserSSN, noUSER, noPW))
                return ds;

            try
            {

                // Both the header table and the treatments table need at least one row. An empty
                // table returns ds before any certificate or service work is done.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1 || ds.Tables["SEClaimMessageTreatments"].Rows.Count < 1)
                    return ds;

                // The claim's journal lookup has to return at least two Journal rows. Fewer rows
                // abort the submit with an OpusException, which the outer catch passes through
                // GetOpusException.
                if (CheckTVRRecord_V8(Functions.NotDBNullInt(ds.Tables["SEClaimMessage"].Rows[currentRow]["SEClaimMessageID"])).Tables["Journal"].Rows.Count < 2)
                    throw new OpusException("TVR borttagen från patientens journal eller FK journal.", OpusExceptionType.Tanden, new Exception());

                var aTBUsageType = new ATBUsageType2();
                var sTBUsageType = new SubmitClaimRequest6TypeStbusage();
                var reqSubmitClaim6 = new SubmitClaimRequest6Type();
                var itemType = ItemChoiceType3.socialsecuritynumber;
                // The proxy gets the configured endpoint and the critical timeout. The business's
                // certificate has to be added before the call so the service can authenticate the
                // client.
                var tandenService = new TandenService(UrlEndpoint, WSCriticalTimeout);

                tandenService.ClientCertificates.Add(GetTandenCertificate_V8(businessID));

                DataRow row = null;

                DataRow ssRow = ds.Tables["SEClaimMessage"].Rows[currentRow];
                var foreignIdentity = new ForeignIdentityType();
                // GetPatientIdentity_V8 sets itemType and foreignIdentity through ref. Its
                // returned string is only used when itemType is not foreignidentitynumber.
                var newOrOldPersonalNumber = GetPatientIdentity_V8(
                    (int)ssRow["PatientActor_ID"],
                    ref itemType,
                    ref foreignIdentity,
                    country,
                    displayedPersonalNo,
                    euCertificate,
                    passportNo);
                
                // If a previous RequestID exists on the record, this can mean two things:
                // 1. Opus wasn't able to retrieve the OriginalClaimID from the webservice 
                //    after a successful submit. We use RequestID instead.
                // 2. The user canceled the TandenForm upon submit and resubmitted the claim with corrected
                //    information. This also means we can't retrieve the OriginalClaimID.
                if (ssRow["RequestID"] != DBNull.Value)
                {
                    reqSubmitClaim6.requestid = ssRow["RequestID"].ToString(); 
                }
                else
                {
                    // The new GUID is written to the in-memory row at once. If the call later
                    // fails, the caller's DataSet still holds this RequestID, so a resubmit sends
                    // the same id.
                    reqSubmitClaim6.requestid = System.Guid.NewGuid().ToString();
                    ssRow["RequestID"] = new Guid(reqSubmitClaim6.requestid);
                }

                // If the submit has claimid != null , then the record had been corrected and the rerapported.
                // In this case the xml rerapport will contain the claimid element.
                if (ssRow["ClaimID"] != DBNull.Value && ssRow["ClaimID"].ToString().Trim() != "")
                {
                    // claimid is only sent for a non-blank stored ClaimID. A null or whitespace
                    // value leaves the element out of the request.
                    reqSubmitClaim6.claimid = ssRow["ClaimID"].ToString();
                }
                // externalid always mirrors requestid, whether that id was reused or newly
                // generated.
                reqSubmitClaim6.externalid = reqSubmitClaim6.requestid;
                reqSubmitClaim6.productname = _productname; 
                reqSubmitClaim6.versionnumber = _productVersion;
                // Dashes and then spaces are removed, so "12 3456-7890" becomes "1234567890".
                reqSubmitClaim6.organizationnumber = organizationNo.Replace("-", "");
                reqSubmitClaim6.organizationnumber = reqSubmitClaim6.organizationnumber.Replace(" ", "");
                reqSubmitClaim6.clinicid = Functions.NotDBNullInt(ssRow["ClinicID"]).ToString();
                reqSubmitClaim6.treatmentperformed = treatmentPerformedType; // Treatment performed as responsible dentist
                reqSubmitClaim6.vendorname = _vendorname; 
                // Only dashes are removed from the user and dentist ids, not spaces.
                reqSubmitClaim6.userid = strUserSSN.Replace("-", "");
                reqSubmitClaim6.dentistid = Functions.NotDBNullString(ssRow["ProviderSocialInsuranceNo"]).Replace("-", "");
                reqSubmitClaim6.dentistrole = dentistRoleType;
                reqSubmitClaim6.highcostreset = Functions.NotDBNullBool(ssRow["HighCostResetFlag"]);
                reqSubmitClaim6.shsinvokedinterface = RequestTypeShsinvokedinterface.SubmitClaimv6.ToString();
                                
                // Item is a choice element: the ForeignIdentityType object for foreign patients,
                // otherwise the personal-number string.
                if (itemType == ItemChoiceType3.foreignidentitynumber)
                    reqSubmitClaim6.Item = foreignIdentity;
                else
                    reqSubmitClaim6.Item = newOrOldPersonalNumber;

                // latesendingreason is left unset unless LateReason holds a non-empty string.
                if (Functions.NotDBNullString(ssRow["LateReason"]) != "")
                {
                    reqSubmitClaim6.latesendingreason = ssRow["LateReason"].ToString();
                }

                // Return exception if more than one clinicID found in database for some reason!
                if (CheckUniqueBusinessClinicID_V8(reqSubmitClaim6.clinicid, businessID).Tables["Business"].Rows.Count > 0)
                    throw new OpusException("Angivet klinikID (" + reqSubmitClaim6.clinicid + ") finns registrerat på fler än ett företag i databasen.\nKontakta support för att få hjälp!");

                // The ATB block is only attached when ATBUsageCount is above zero. Inside it, each
                // field is copied only when its column is not DBNull, so absent counts stay unset.
                if (Functions.NotDBNullInt(ssRow["ATBUsageCount"]) > 0)
                {
                    if (ssRow["ATBUsageCount"] != DBNull.Value) aTBUsageType.atbnumber = ssRow["ATBUsageCount"].ToString();
                    if (ssRow["TeethCount"] != DBNull.Value) aTBUsageType.teethcount = ssRow["TeethCount"].ToString();
                    if (ssRow["UntreatedTeethCount"] != DBNull.Value) aTBUsageType.untreatedteethcount = ssRow["UntreatedTeethCount"].ToString();

                    reqSubmitClaim6.atbusage = aTBUsageType;
                }

                // STB usage needs a positive amount and a non-null, non-zero STBCause. When the
                // cause is missing, the amount is put on sTBUsageType but that object is never
                // attached to the request.
                if (ssRow["STBAmount"] != DBNull.Value)
                {
                    decimal stbAmount = Convert.ToDecimal(ssRow["STBAmount"]);

                    if (stbAmount > 0)
                    {
                        // The "#" format gives whole numbers with no separators, so 1234.4 becomes
                        // "1234".
                        sTBUsageType.stbamountclaimed = stbAmount.ToString("#");

                        if (ssRow["STBCause"] != DBNull.Value && (int)ssRow["STBCause"] != 0)
                        {
                            sTBUsageType.stbcause = ssRow["STBCause"].ToString();
                            reqSubmitClaim6.stbusage = sTBUsageType;
                        }
                    }
                }

                // Treatments come from this claim's child rows through the data relation, not from
                // the whole treatments table, so other claims' rows in the same DataSet are
                // excluded.
                var childRows = ssRow.GetChildRows("SeClaimMessageTreatments");
                reqSubmitClaim6.treatment = new OPUS.DataAccess.Dental.TandenV8.SubmitClaimRequest6TypeTreatment[childRows.Length];
                for (int i = 0; i < childRows.Length; i++)
                {
                    row = childRows[i];

                    reqSubmitClaim6.treatment[i] = new OPUS.DataAccess.Dental.TandenV8.SubmitClaimRequest6TypeTreatment();
                    reqSubmitClaim6.treatment[i].itemid                                 = Functions.NotDBNullInt(row["ItemID"]).ToString();
                    // Diagnosis codes are zero-padded to four characters, so "12" becomes "0012".
                    // Codes that are already four or more characters long are unchanged.
                    reqSubmitClaim6.treatment[i].diagnosis                              = Functions.NotDBNullString(row["DiagnosisCode"]).PadLeft(4, '0');

                    // A non-empty AlternateTreatmentCode takes precedence. TreatmentCode is the
                    // fallback, and the field stays null when both are missing.
                    if (row["AlternateTreatmentCode"] != DBNull.Value && row["AlternateTreatmentCode"].ToString().Length != 0)
                        reqSubmitClaim6.treatment[i].treatment = Functions.NotDBNullString(row["AlternateTreatmentCode"]);
                    else if (row["TreatmentCode"] != DBNull.Value)
                        reqSubmitClaim6.treatment[i].treatment = Functions.NotDBNullString(row["TreatmentCode"]);
                    
                    // Both flags have to be set, because XML serialization leaves out a value-type
                    // element whose Specified partner is false. Referral values other than 1 leave
                    // the element out.
                    if (row["Referral"] != DBNull.Value && int.Parse(row["Referral"].ToString()) == 1)
                    {
                        reqSubmitClaim6.treatment[i].referralSpecified = true;
                        reqSubmitClaim6.treatment[i].referral = true;
                    }

                    reqSubmitClaim6.treatment[i].tooth                                       = Functions.NotDBNullString(row["Tooth"]);
                    reqSubmitClaim6.treatment[i].position                                    = Functions.NotDBNullString(row["Position"]);
                    // Math.Round on a decimal rounds halves to even, so a price of 150.5 is sent
                    // as "150" and 151.5 as "152".
                    reqSubmitClaim6.treatment[i].price = Math.Round(Functions.NotDBNullDecimal(row["Price"])).ToString();
                }

                // The claim date is the first child row's TreatmentDate. With no child rows it
                // stays at DateTime.MinValue, and the EU check below then treats the claim as
                // having no date.
                if (childRows.Length != 0)
                    reqSubmitClaim6.date = (System.DateTime)childRows[0]["TreatmentDate"];

                // The patient's FK dental care contract is looked up, and only the first row's
                // StartDate is used below.
                DataSet dentalCareContractDs = GetDentalCareContractByPatientID_V8(int.Parse(ssRow["PatientActor_ID"].ToString()), DentalCareContractCreationType.FK);
                // True only when a date is present, a contract exists and the treatment date falls
                // before the contract's StartDate. For example, a treatment a month before the
                // contract starts gives true, and a treatment on the start date gives false.
                bool isTreatmentCaredForByEUContract = (reqSubmitClaim6.date > System.DateTime.MinValue &&
                                                        dentalCareContractDs.Tables[0].Rows.Count > 0) &&
                                                        reqSubmitClaim6.date < (DateTime)dentalCareContractDs.Tables[0].Rows[0]["StartDate"];

                // This loop scans only this claim's child rows. The first row marked "N" sets the
                // flag and ends the loop.
                foreach (System.Data.DataRow seClaimMessageTreatment in childRows)
                {
                    // Only Fordeling changes from row to row. The contract and EU conditions are
                    // the same on every pass, so without a contract or with a pre-contract
                    // treatment the flag is never set.
                    if (dentalCareContractDs.Tables[0].Rows.Count > 0 && seClaimMessageTreatment["Fordeling"].ToString() == "N" && !isTreatmentCaredForByEUContract)
                    {
                        // The Specified partner has to be set as well, or the true value is not
                        // serialized.
                        reqSubmitClaim6.temporarilydisregardsubscription = true;
                        reqSubmitClaim6.temporarilydisregardsubscriptionSpecified = true;
                        break;
                    }
                }

                response = tandenService.FKTVSubmitClaimv6(reqSubmitClaim6);

                // A null reply and an ErrorResponseType both become opusEx. Any other reply type
                // is treated as a receipt after the try.
                if (response == null)
                    opusEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                else if (response.GetType() == typeof(ErrorResponseType))
                    opusEx = GetOpusException_V8((ErrorResponseType)response, true);
            }
            catch (Exception ex)
            { throw GetOpusException(ex); }

            // Throwing here, outside the try, keeps the converted service error from going through
            // GetOpusException a second time.
            if (opusEx != null) throw opusEx;

            try
            {
                // A reply that is neither an error nor a ReceiptType makes this cast throw. The
                // catch below then rethrows it with no transaction to roll back.
                var ssfReceipt = (ReceiptType)response;
                var ssrow = ds.Tables["SeClaimMessage"].Rows[currentRow];

                // The RequestID from the receipt replaces the stored one, and it has to parse as a
                // GUID or the save is skipped through the catch.
                ssrow["RequestID"] = new Guid(ssfReceipt.requestid);
                ssrow["Submitted"] = true;
                ssrow["SubmittedDate"] = System.DateTime.Now;

                // A claim with any non-zero pre-assessment status is moved to Saved, and a zero
                // status is left alone.
                if (Functions.NotDBNullInt(ssrow["PreAssessmentClaimStatus"]) != 0)
                    ssrow["PreAssessmentClaimStatus"] = PreAssessmentClaimStatusType.Saved;

                // This method owns its connection and transaction. Both are opened only after the
                // service has accepted the claim, and they are committed before returning.
                sqlCon = new SqlConnection(LoginInfo.ConnectionString);
                sqlCon.Open();
                transaction = sqlCon.BeginTransaction();
                UpdateSeClaimMessageTable_V8(ref sqlCon, ref transaction, ref ds);
                transaction.Commit();

                return ds;
            }
            catch (Exception ex)
            {
                // The rollback only runs if BeginTransaction succeeded. A failure in Open or
                // earlier goes straight to the rethrow.
                if (transaction != null)
                    transaction.Rollback();

                throw ex;
            }
            finally
            {
                // The connection is closed on success and on failure. The transaction object
                // itself is not disposed here.
                if (sqlCon != null)
                    sqlCon.Close();
            }
        }
        #endregion

        #region Reverse
        /// <summary>
        /// Sends a ReverseClaimv2 request for the first SEClaimMessage row. On a receipt it writes
        /// the save through a transaction it returns through sqlCon and trans without committing,
        /// so the caller must commit or roll back and close the connection.
        /// </summary>
        public DataSet TandenReverseAndSaveClaimRequest_V8(string strUserSSN, int businessID, string organizationNo, DataSet ds, ref SqlConnection sqlCon, ref SqlTransaction trans)
        {
            OPUS.General.OpusException opusEx = null;
            OPUS.DataAccess.Dental.TandenV8.ResponseType response = null;
            
            var noUSER = "SERVICE_USER_PLACEHOLDER";
            var noPW = "SERVICE_PASSWORD_PLACEHOLDER";

            
            if (!VerifyData_V8(organizationNo, strUserSSN, noUSER, noPW))
                return ds;

            try
            {
                // Only the header table is required, and the reversal always uses row 0, whatever
                // other rows the DataSet holds.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                    return ds;

                var reverseClaimMessageType = new ReverseClaimRequestType();
                var tandenService = new TandenService(UrlEndpoint, WSCriticalTimeout);

                tandenService.ClientCertificates.Add(GetTandenCertificate_V8(businessID));

                DataRow ssRow = null;
                ssRow = ds.Tables["SEClaimMessage"].Rows[0];

                // If a previous RequestID exists on the record, this can mean two things:
                // 1. Opus wasn't able to retrieve the OriginalClaimID from the webservice 
                //    after a successful submit. We use RequestID instead.
                // 2. The user canceled the TandenForm upon submit and resubmitted the claim with corrected
                //    information. This also means we can't retrieve the OriginalClaimID.
                if (ssRow["RequestID"] != DBNull.Value)
                {
                    reverseClaimMessageType.requestid = ssRow["RequestID"].ToString();
                }
                else
                {
                    reverseClaimMessageType.requestid = System.Guid.NewGuid().ToString();
                    ssRow["RequestID"] = new Guid(reverseClaimMessageType.requestid);                   
                }
                // The claim to reverse is OriginalClaimID. A DBNull value converts to an empty
                // string rather than throwing.
                reverseClaimMessageType.claimid = ssRow["OriginalClaimID"].ToString();
                reverseClaimMessageType.productname = _productname;
                reverseClaimMessageType.versionnumber = _productVersion;                
                reverseClaimMessageType.organizationnumber = organizationNo.Replace("-", "");
                reverseClaimMessageType.organizationnumber = reverseClaimMessageType.organizationnumber.Replace(" ", "");
                reverseClaimMessageType.clinicid = Functions.NotDBNullInt(ssRow["ClinicID"]).ToString();
                reverseClaimMessageType.vendorname = _vendorname;
                reverseClaimMessageType.userid = strUserSSN.Replace("-", "");
                // Unlike the submit, no externalid, dentist, patient or treatment data is sent;
                // the request only identifies the claim and the caller.
                reverseClaimMessageType.shsinvokedinterface = RequestTypeShsinvokedinterface.ReverseClaimv2.ToString();

                response = tandenService.FKTVReverseClaimv2(reverseClaimMessageType);

                if (response == null)
                    opusEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                else if (response.GetType() == typeof(ErrorResponseType))
                    opusEx = GetOpusException_V8((ErrorResponseType)response, true);
            }
            catch (Exception ex)
            { throw GetOpusException(ex); }

            if (opusEx != null) throw opusEx;

            try
            {
                var ssfReceipt = (ReceiptType)response;
                var ssrow = ds.Tables["SeClaimMessage"].Rows[0];
                ssrow["RequestID"] = new Guid(ssfReceipt.requestid);
                ssrow["Submitted"] = true;
                ssrow["SubmittedDate"] = System.DateTime.Now;
               
                // The new connection and transaction overwrite the caller's ref variables, and
                // whatever they held before is not closed here.
                sqlCon = new SqlConnection(LoginInfo.ConnectionString);
                sqlCon.Open();
                trans = sqlCon.BeginTransaction();
                // Unlike the submit path, there is no Commit. The saved changes stay pending in
                // trans until the caller ends it.
                UpdateSeClaimMessageTable_V8(ref sqlCon, ref trans, ref ds);

                return ds;
            }
            catch (Exception ex)
            {
                // On failure the method rolls back, closes the connection and nulls both refs, so
                // the caller does not receive a half-used transaction.
                if (trans != null)
                {
                    trans.Rollback();
                    sqlCon.Close();
                    trans = null;
                    sqlCon = null;
                }
                throw ex;
            }
        }
        #endregion

        #region SaveResponse

        /// <summary>
        /// Hands the DataSet to TandenModifier.SaveSEClaimMessage_V8 on the caller's open
        /// connection and transaction. Through the ref parameter, ds is replaced by the DataSet the
        /// save returns. The method always reports true, and failures surface as exceptions.
        /// </summary>
        private bool UpdateSeClaimMessageTable_V8(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, ref DataSet ds)
        {
            var opusRelI = new TandenModifier();
            opusRelI.LoginInfo = LoginInfo;
            ds = opusRelI.SaveSEClaimMessage_V8(ref sqlConn, ref sqlTransaction, ds);
            return true;
        }
        #endregion

        #region Pre-Assessment

        /// <summary>
        /// Sends the first SEClaimMessage row and all SEClaimMessageTreatments rows as a
        /// PreAssessmentClaimv5 request. It returns the request GUID after saving a receipt. It
        /// returns Guid.Empty when there is no header row or the reply is not a ReceiptType.
        /// </summary>
        public Guid TandenPreAssessmentClaimRequest_V8(string strUserSSN, int businessID, string organizationNo, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {          
            var reqPreAssessmentClaim5 = new OPUS.DataAccess.Dental.TandenV8.PreAssessmentClaimRequest5Type();
            OPUS.General.OpusException opusEx = null;
            OPUS.DataAccess.Dental.TandenV8.ResponseType response = null;

            try
            {
                // An empty header table returns before any certificate or service work is done.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                    return Guid.Empty;

                var itemType = ItemChoiceType4.socialsecuritynumber;
                var tandenService = new TandenService(UrlEndpoint, WSCriticalTimeout);

                tandenService.ClientCertificates.Add(GetTandenCertificate_V8(businessID));

                DataRow ssRow = null;
                DataRow row = null;
                string newOrOldPersonalNumber = "";

                ssRow = ds.Tables["SEClaimMessage"].Rows[0];
                var foreignIdentity = new ForeignIdentityType();
                newOrOldPersonalNumber = GetPatientIdentity_V8(
                    (int)ssRow["PatientActor_ID"],
                    ref itemType,
                    ref foreignIdentity,
                    country,
                    displayedPersonalNo,
                    euCertificate,
                    passportNo);

                if (ssRow["RequestID"] != DBNull.Value)
                {
                    reqPreAssessmentClaim5.requestid = ssRow["RequestID"].ToString();
                }
                else
                {
                    reqPreAssessmentClaim5.requestid = System.Guid.NewGuid().ToString();
                    ssRow["RequestID"] = new Guid(reqPreAssessmentClaim5.requestid);
                }

                reqPreAssessmentClaim5.externalid = reqPreAssessmentClaim5.requestid;
                reqPreAssessmentClaim5.productname = _productname;
                reqPreAssessmentClaim5.versionnumber = _productVersion;
                reqPreAssessmentClaim5.organizationnumber = organizationNo.Replace("-", "");
                reqPreAssessmentClaim5.organizationnumber = reqPreAssessmentClaim5.organizationnumber.Replace(" ", "");
                reqPreAssessmentClaim5.clinicid = Functions.NotDBNullInt(ssRow["ClinicID"]).ToString();
                reqPreAssessmentClaim5.vendorname = _vendorname;
                reqPreAssessmentClaim5.userid = strUserSSN.Replace("-", "");
                reqPreAssessmentClaim5.dentistid = Functions.NotDBNullString(ssRow["ProviderSocialInsuranceNo"]).Replace("-", "");
                reqPreAssessmentClaim5.shsinvokedinterface = RequestTypeShsinvokedinterface.PreAssessmentClaimv5.ToString();

                if (itemType == ItemChoiceType4.foreignidentitynumber)
                    reqPreAssessmentClaim5.Item = foreignIdentity;
                else
                    reqPreAssessmentClaim5.Item = newOrOldPersonalNumber;

                // PreAssessmentReason is sent through ToString, so a DBNull value is sent as an
                // empty string.
                reqPreAssessmentClaim5.reason = ssRow["PreAssessmentReason"].ToString();

                // Unlike the submit, every row in the treatments table is sent, not just the child
                // rows of one claim.
                reqPreAssessmentClaim5.treatment = new OPUS.DataAccess.Dental.TandenV8.PreAssessmentClaimRequest5TypeTreatment[ds.Tables["SEClaimMessageTreatments"].Rows.Count];
                for (int i = 0; i < ds.Tables["SEClaimMessageTreatments"].Rows.Count; i++)
                {
                    row = ds.Tables["SEClaimMessageTreatments"].Rows[i];

                    reqPreAssessmentClaim5.treatment[i] = new OPUS.DataAccess.Dental.TandenV8.PreAssessmentClaimRequest5TypeTreatment();
                    // The item id comes from Record_ID here, while the submit uses ItemID.
                    reqPreAssessmentClaim5.treatment[i].itemid = Functions.NotDBNullInt(row["Record_ID"]).ToString();
                    reqPreAssessmentClaim5.treatment[i].diagnosis = Functions.NotDBNullString(row["DiagnosisCode"]).PadLeft(4, '0');

                    if (row["TreatmentCode"] != DBNull.Value)
                        reqPreAssessmentClaim5.treatment[i].treatment = Functions.NotDBNullString(row["TreatmentCode"]);

                    // A missing tooth is sent as "NA". A missing TreatmentCode leaves the
                    // treatment field unset.
                    if (row["Tooth"] != DBNull.Value)
                        reqPreAssessmentClaim5.treatment[i].tooth = Functions.NotDBNullString(row["Tooth"]);
                    else
                        reqPreAssessmentClaim5.treatment[i].tooth = "NA";

                    // Position becomes "NA" when it is DBNull and when it is an empty string.
                    if (row["Position"] != DBNull.Value)
                    {
                        if (row["Position"].ToString().Length != 0)
                            reqPreAssessmentClaim5.treatment[i].position = Functions.NotDBNullString(row["Position"]);
                        else
                            reqPreAssessmentClaim5.treatment[i].position = "NA";
                    }
                    else
                    {
                        reqPreAssessmentClaim5.treatment[i].position = "NA";
                    }

                    reqPreAssessmentClaim5.treatment[i].price = Math.Round(Functions.NotDBNullDecimal(row["Price"])).ToString();
                }

                response = tandenService.FKTVPreAssessmentClaimv5(reqPreAssessmentClaim5);

                if (response == null)
                    opusEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                else if (response.GetType() == typeof(ErrorResponseType))
                    opusEx = GetOpusException_V8((ErrorResponseType)response, true);
            }
            catch (Exception ex)
            { throw GetOpusException(ex); }

            if (opusEx != null) throw opusEx;

            try
            {
                // Only a ReceiptType reply is saved. Any other non-error reply returns Guid.Empty
                // and leaves the row unchanged.
                if (response.GetType() == typeof(OPUS.DataAccess.Dental.TandenV8.ReceiptType))
                {
                    SqlTransaction transaction = null;
                    SqlConnection sqlCon = null;

                    try
                    {
                        DataRow ssfRow = ds.Tables["SeClaimMessage"].Rows[0];

                        // The stored PatientID is the Item that was sent, either the personal
                        // number or the foreign identity object, and RequestID is stored as the
                        // request's GUID string.
                        ssfRow["PatientID"] = reqPreAssessmentClaim5.Item;
                        ssfRow["RequestID"] = reqPreAssessmentClaim5.requestid;
                        ssfRow["Submitted"] = true;
                        ssfRow["SubmittedDate"] = System.DateTime.Now;
                        // Status 2 is written as a literal here, while the submit path uses
                        // PreAssessmentClaimStatusType.Saved.
                        ssfRow["PreAssessmentClaimStatus"] = 2;

                        sqlCon = new SqlConnection(LoginInfo.ConnectionString);
                        sqlCon.Open();

                        transaction = sqlCon.BeginTransaction();
                        UpdateSeClaimMessageTable_V8(ref sqlCon, ref transaction, ref ds);
                        transaction.Commit();

                        // The returned GUID is the requestid that was sent, whether it was reused
                        // from the row or newly created.
                        return new Guid(reqPreAssessmentClaim5.requestid);
                    }
                    catch (Exception ex)
                    {
                        if (transaction != null) transaction.Rollback();

                        throw ex;
                    }
                    finally
                    {
                        if (sqlCon != null) sqlCon.Close();
                    }
                }
                else
                {
                    return Guid.Empty;
                }
            }
            catch (Exception ex)
            { throw ex; }
        }

        #endregion

        #region STB

        /// <summary>
        /// Sends an STB pre-assessment for the first SEClaimMessage row, using the cause supplied
        /// by the caller. After saving a receipt it returns the row's SeClaimMessageID. It returns
        /// -1 when there is no header row or the reply is not a ReceiptType.
        /// </summary>
        public int TandenPreAssessmentSTBRequest_V8(string strUserSSN, int businessID, string organizationNo, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo, string cause)
        {
            var reqPreAssessmentSTB4 = new OPUS.DataAccess.Dental.TandenV8.PreAssessmentSTBRequest4Type();
            OPUS.General.OpusException opusEx = null;
            OPUS.DataAccess.Dental.TandenV8.ResponseType response = null;

            try
            {
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                    return -1;

                var itemType = ItemChoiceType5.socialsecuritynumber;
                var tandenService = new TandenService(UrlEndpoint, WSCriticalTimeout);

                tandenService.ClientCertificates.Add(GetTandenCertificate_V8(businessID));

                DataRow ssRow = null;
                string newOrOldPersonalNumber = "";

                ssRow = ds.Tables["SEClaimMessage"].Rows[0];
                var foreignIdentity = new ForeignIdentityType();
                newOrOldPersonalNumber = GetPatientIdentity_V8(
                    (int)ssRow["PatientActor_ID"],
                    ref itemType,
                    ref foreignIdentity,
                    country,
                    displayedPersonalNo,
                    euCertificate,
                    passportNo);


                // No treatment list or dentist id is set for this request, only the caller, the
                // clinic, the patient and the cause.
                reqPreAssessmentSTB4.shsinvokedinterface = RequestTypeShsinvokedinterface.PreAssessmentSTBv3.ToString();

                if (ssRow["RequestID"] != DBNull.Value)
                {
                    reqPreAssessmentSTB4.requestid = ssRow["RequestID"].ToString();
                }
                else
                {
                    reqPreAssessmentSTB4.requestid = System.Guid.NewGuid().ToString();
                    ssRow["RequestID"] = new Guid(reqPreAssessmentSTB4.requestid);
                }

                reqPreAssessmentSTB4.vendorname = _vendorname;
                reqPreAssessmentSTB4.productname = _productname;
                reqPreAssessmentSTB4.versionnumber = _productVersion;
                reqPreAssessmentSTB4.organizationnumber = organizationNo.Replace("-", "");
                reqPreAssessmentSTB4.organizationnumber = reqPreAssessmentSTB4.organizationnumber.Replace(" ", "");
                reqPreAssessmentSTB4.userid = strUserSSN.Replace("-", "");
                reqPreAssessmentSTB4.externalid = reqPreAssessmentSTB4.requestid;
                reqPreAssessmentSTB4.clinicid = Functions.NotDBNullInt(ssRow["ClinicID"]).ToString();

                if (itemType == ItemChoiceType5.foreignidentitynumber)
                    reqPreAssessmentSTB4.Item = foreignIdentity;
                else
                    reqPreAssessmentSTB4.Item = newOrOldPersonalNumber;
                
                // The cause comes from the parameter, not from the row's STBCause column.
                reqPreAssessmentSTB4.stbcause = cause;

                response = tandenService.FKTVPreAssessmentSTBv4(reqPreAssessmentSTB4);

                if (response == null)
                    opusEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                else if (response.GetType() == typeof(ErrorResponseType))
                    opusEx = GetOpusException_V8((ErrorResponseType)response, true);
            }
            catch (Exception ex)
            { throw GetOpusException(ex); }

            if (opusEx != null) throw opusEx;

            try
            {
                if (response.GetType() == typeof(OPUS.DataAccess.Dental.TandenV8.ReceiptType))
                {
                    SqlTransaction transaction = null;
                    SqlConnection sqlCon = null;

                    try
                    {
                        DataRow ssfRow = ds.Tables["SeClaimMessage"].Rows[0];

                        ssfRow["PatientID"] = reqPreAssessmentSTB4.Item;
                        ssfRow["RequestID"] = reqPreAssessmentSTB4.requestid;
                        ssfRow["Submitted"] = true;
                        ssfRow["SubmittedDate"] = System.DateTime.Now;
                        // The status is set to 2, as in the pre-assessment path, before the save.
                        ssfRow["PreAssessmentClaimStatus"] = 2;

                        sqlCon = new SqlConnection(LoginInfo.ConnectionString);
                        sqlCon.Open();

                        transaction = sqlCon.BeginTransaction();
                        UpdateSeClaimMessageTable_V8(ref sqlCon, ref transaction, ref ds);
                        transaction.Commit();

                        // The id is read from the row captured before the save, and int.Parse
                        // throws if it is empty. That error goes to the catch, which rolls back
                        // the committed transaction.
                        return int.Parse(ssfRow["SeClaimMessageID"].ToString());
                    }
                    catch (Exception ex)
                    {
                        if (transaction != null) transaction.Rollback();

                        throw ex;
                    }
                    finally
                    {
                        if (sqlCon != null) sqlCon.Close();
                    }
                }
                else
                {
                    // -1 tells the caller that nothing was saved.
                    return -1;
                }
            }
            catch (Exception ex)
            { throw ex; }
        }

        #endregion

        #region Get XML response
        /// <summary>
        /// Delegates to the two-argument overload, passing Guid.Empty as the request id.
        /// </summary>
        public DataSet GetSubmitClaimResponse_V8(int businessID)
        {
            return GetSubmitClaimResponse_V8(businessID, Guid.Empty);
        }
        #endregion

        /// <summary>
        /// Reports a statistical visit for the given row, with treatments from the first table of
        /// dataset. On a receipt it marks the row as submitted with a positive response and saves
        /// it through StatisticalModifier, without a transaction of its own. Any other non-error
        /// reply leaves the row unchanged.
        /// </summary>
        public void TandenStatisticalVisitRequest_V8(string strUserSSN, int businessID, string organizationNo, string clinicID, string country, string displayedPersonalNo, string euCertificate, string passportNo, System.Data.DataRowView row, DataSet dataset)
        {
            var reqStatisticalVisit3 = new OPUS.DataAccess.Dental.TandenV8.StatisticalVisitRequest3Type();
            OPUS.General.OpusException opusEx = null;
            OPUS.DataAccess.Dental.TandenV8.ResponseType response = null;

            try
            {                
                var itemType = ItemChoiceType7.socialsecuritynumber;
                var foreignIdentity = new ForeignIdentityType();
                // PatientActor_ID is read through ToString and int.Parse here, so a non-numeric
                // value throws before any service work.
                var newOrOldPersonalNumber = GetPatientIdentity_V8(
                    int.Parse(row["PatientActor_ID"].ToString()),
                    ref itemType,
                    ref foreignIdentity,
                    country,
                    displayedPersonalNo,
                    euCertificate,
                    passportNo);
                var tandenService = new TandenService(UrlEndpoint, WSCriticalTimeout);

                tandenService.ClientCertificates.Add(GetTandenCertificate_V8(businessID));

                reqStatisticalVisit3.shsinvokedinterface = RequestTypeShsinvokedinterface.StatisticalVisitv3.ToString();
                // A fresh GUID is used on every call and is never written back, so each resend is
                // a new request.
                reqStatisticalVisit3.requestid = System.Guid.NewGuid().ToString();
                reqStatisticalVisit3.vendorname = _vendorname;
                reqStatisticalVisit3.productname = _productname;
                reqStatisticalVisit3.versionnumber = _productVersion;
                // Only dashes are removed here, so spaces in the organization number are sent as
                // they are.
                reqStatisticalVisit3.organizationnumber = organizationNo.Replace("-", "");
                reqStatisticalVisit3.userid = strUserSSN.Replace("-", "");
                reqStatisticalVisit3.clinicid = clinicID;
                reqStatisticalVisit3.Item = newOrOldPersonalNumber;
                // ItemElementName tells the serializer which choice element Item fills, which is
                // why the statistical request sets it explicitly.
                reqStatisticalVisit3.ItemElementName = itemType;
                reqStatisticalVisit3.date = DateTime.Parse(row["TreatmentDate"].ToString());
                // The EU flag follows the identity type: true only for a foreign identity number.
                reqStatisticalVisit3.eupatient = itemType == ItemChoiceType7.foreignidentitynumber;
                // A Sex value of 1 maps to Man and any other integer to Woman. A non-integer value
                // makes int.Parse throw.
                reqStatisticalVisit3.gender = int.Parse(row["Sex"].ToString()) == 1
                    ? Gender.Man
                    : Gender.Woman;
                reqStatisticalVisit3.cause = row["Cause"].ToString();
                reqStatisticalVisit3.teethcount = row["TeethCount"].ToString();
                reqStatisticalVisit3.untreatedteethcount = row["UntreatedTeethCount"].ToString();

                // All rows of the first table are sent without a price. Each value goes through
                // ToString, so DBNull becomes an empty string.
                reqStatisticalVisit3.treatment = new StatisticalVisitRequest3TypeTreatment[dataset.Tables[0].Rows.Count];
                for (int i = 0; i < dataset.Tables[0].Rows.Count; i++)
                {
                    reqStatisticalVisit3.treatment[i] = new StatisticalVisitRequest3TypeTreatment();
                    reqStatisticalVisit3.treatment[i].itemid = dataset.Tables[0].Rows[i]["SeStatisticalVisitTreatmentsID"].ToString();
                    reqStatisticalVisit3.treatment[i].diagnosis = dataset.Tables[0].Rows[i]["DiagnosisCode"].ToString();
                    reqStatisticalVisit3.treatment[i].treatment = dataset.Tables[0].Rows[i]["TreatmentCode"].ToString();
                    reqStatisticalVisit3.treatment[i].tooth = dataset.Tables[0].Rows[i]["Tooth"].ToString();
                    reqStatisticalVisit3.treatment[i].position = dataset.Tables[0].Rows[i]["Position"].ToString();
                }

                response = tandenService.FKTVStatisticalVisitv3(reqStatisticalVisit3);

                if (response == null)
                    opusEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                else if (response.GetType() == typeof(ErrorResponseType))
                    opusEx = GetOpusException_V8((ErrorResponseType)response, true);
            }
            catch (Exception ex)
            { throw GetOpusException(ex); }
            
            if (opusEx != null) throw opusEx;

            try
            {
                if (response.GetType() == typeof(OPUS.DataAccess.Dental.TandenV8.ReceiptType))
                {
                    try
                    {
                        // FKResponse 1 with an empty message records the receipt on the row before
                        // it is saved.
                        row["SubmittedDate"] = System.DateTime.Now;
                        row["Submitted"] = true;
                        row["FKResponse"] = 1;
                        row["FKResponseMessage"] = "";

                        var statisticalModifier = new StatisticalModifier();
                        statisticalModifier.UpdateSeStatisticalVisit(row.Row);
                    }
                    catch (Exception ex)
                    { throw ex; }
                }
            }
            catch (Exception ex)
            { throw ex; }
        }
    }
}
