/*
 * Builds claim, claim-reversal, pre-assessment claim, pre-assessment STB and statistical-visit
 * requests and sends them to a SOAP service that authenticates with a client certificate, then
 * records the outcome locally. The sending methods share one path: read the patient and claim data
 * from the DataSet or row, resolve the patient identifier and its kind with GetPatientIdentity_V5,
 * fill a request object, and call the matching TandenService operation. A null reply or an
 * ErrorResponseType reply becomes an OpusException that is stored during the first try block and
 * thrown only after it. On a ReceiptType reply the row is marked Submitted with a timestamp. The
 * claim methods then save it through UpdateSeClaimMessageTable_V5 on a new SQL connection and
 * transaction, and the statistical visit is saved through StatisticalModifier instead.
 */
#region Imports: Namespaces

using System;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.ServiceModel;
using System.Web;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using System.Security.Principal;
using System.Windows.Forms;

using OPUS.General;
using OPUS.DataAccess.Dental.TandenV5;
using Gender = OPUS.DataAccess.Dental.TandenV5.Gender; // 022 OPUS.Main has a Gender of its own (006)
using OPUS.Main;
#endregion
namespace OPUS.DataAccess.Dental
{
    using Main = OPUS.Main;
    public partial class TandenFacade : OPUS.DataAccess.Base
    {
        #region CLAIM records
        /// <summary>
        /// Skickar en "full claim request" till Tandvårdsstödet via webservice, och i vissa fall stb-/atb-personnr/estimat.
        /// </summary>
        public DataSet TandenSubmitAndSaveClaimRequest_V5(string strUserSSN, int businessID, string organizationNo, int currentRow, DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // Holds a service-level error found inside the first try block so it can be thrown
            // after that block, where the catch-all conversion through GetOpusException does not
            // wrap it a second time.
            OpusException oex = null;
            // The declared type is the base ResponseType; the runtime type of the reply (null,
            // ErrorResponseType or ReceiptType) decides which branch runs after the call.
            OPUS.DataAccess.Dental.TandenV5.ResponseType fullClaimResponse = null;
            // Declared outside both try blocks so the second block's catch can roll back and its
            // finally can close the connection.
            SqlTransaction transaction = null;
            SqlConnection sqlConn = null;

            // A false result returns the DataSet unchanged, with no service call and no exception,
            // so the caller cannot tell a skipped send from a normal return by the return value.
            if (VerifyData_V5(organizationNo, strUserSSN, "33399699", "193801033907") == false) return ds;

            try
            {
                DataSet journalDS;

                //kolla att tabeller (seClaimMessage och seClaimMessageTreatments) har data....
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1 || ds.Tables["SEClaimMessageTreatments"].Rows.Count < 1) return ds;

                /*** CHECK INSERTION TO TVR AND FK JOURNAL ***/
                journalDS = CheckTVRRecord_V5(OPUS.General.Functions.NotDBNullInt(ds.Tables["SEClaimMessage"].Rows[currentRow]["SEClaimMessageID"]));
                // Fewer than two Journal rows aborts the send; for example one row throws. The
                // throw happens inside the try, so the caller receives it after conversion by
                // GetOpusException.
                if (journalDS.Tables["Journal"].Rows.Count < 2)
                {
                    throw new OpusException("TVR borttagen från patientens journal eller FK journal.", OpusExceptionType.Tanden, new Exception());
                }

                // The ATB and STB parts are always built but are attached to the request only when
                // the row data below calls for them.
                ATBUsageType2 atbUsage = new ATBUsageType2();
                FullClaimRequest4TypeStbusage stbUsage = new FullClaimRequest4TypeStbusage();
                FullClaimRequest4Type fullClaimRequest = new FullClaimRequest4Type();
                // Starts as socialsecuritynumber; GetPatientIdentity_V5 may change it through ref
                // to match the kind of identifier it returns.
                ItemChoiceType1 patientItemChoice = ItemChoiceType1.socialsecuritynumber;

                //ClientCertificates Members to match with the register certificate from FK
                TandenService ws = new TandenService(UrlEndpoint, WSCriticalTimeout);

                // The client certificate is chosen per business and must be added before any
                // operation on ws is called.
                ws.ClientCertificates.Add(GetTandenCertificate_V5(businessID));

                DataRow treatmentRow = null;
                // currentRow selects the message to send, and it is the same row the journal check
                // above used.
                DataRow claimMessageRow = ds.Tables["SEClaimMessage"].Rows[currentRow];

                // The returned string and patientItemChoice travel together into Item and
                // ItemElementName, so the identifier and its declared kind must stay paired.
                string autoPatientID = GetPatientIdentity_V5((int)claimMessageRow["PatientActor_ID"], ref patientItemChoice, country, displayedPersonalNo, euCertificate, passportNo);

                // An existing RequestID is reused, so sending the same row again sends the same
                // id. A newly generated id is written back into the row, so the save step persists
                // it.
                if (claimMessageRow["RequestID"] != DBNull.Value)
                {
                    fullClaimRequest.requestid = claimMessageRow["RequestID"].ToString();
                }
                else
                {
                    fullClaimRequest.requestid = Guid.NewGuid().ToString();
                    claimMessageRow["RequestID"] = new Guid(fullClaimRequest.requestid);
                }

                // claimid is sent only when ClaimID is present and not blank after trimming;
                // otherwise the field stays null and is not set.
                if (claimMessageRow["ClaimID"] != DBNull.Value && claimMessageRow["ClaimID"].ToString().Trim() != "")
                {
                    fullClaimRequest.claimid = claimMessageRow["ClaimID"].ToString();
                }

                // externalid always mirrors requestid for this request.
                fullClaimRequest.externalid = fullClaimRequest.requestid;
                fullClaimRequest.productname = _productname;
                fullClaimRequest.versionnumber = _productVersion;
                // The organisation number loses dashes and then spaces; for example "12 3456-7890"
                // becomes "1234567890".
                fullClaimRequest.organizationnumber = organizationNo.Replace("-", "");
                fullClaimRequest.organizationnumber = fullClaimRequest.organizationnumber.Replace(" ", "");
                fullClaimRequest.clinicid = OPUS.General.Functions.NotDBNullInt(claimMessageRow["ClinicID"]).ToString();
                fullClaimRequest.vendorname = _vendorname;
                // Only dashes are removed from the user number; spaces are kept here.
                fullClaimRequest.userid = strUserSSN.Replace("-", "");
                fullClaimRequest.dentistid = OPUS.General.Functions.NotDBNullString(claimMessageRow["ProviderSocialInsuranceNo"]).Replace("-", "");
                fullClaimRequest.highcostreset = OPUS.General.Functions.NotDBNullBool(claimMessageRow["HighCostResetFlag"]);
                // The interface name is the enum member's name as text, here "SubmitClaimv4".
                fullClaimRequest.shsinvokedinterface = RequestTypeShsinvokedinterface.SubmitClaimv4.ToString();
                fullClaimRequest.ItemElementName = patientItemChoice;
                fullClaimRequest.Item = autoPatientID;

                // A late-sending reason is set only when the column holds a non-empty string.
                if (OPUS.General.Functions.NotDBNullString(claimMessageRow["LateReason"]) != "")
                {
                    fullClaimRequest.latesendingreason = claimMessageRow["LateReason"].ToString();
                }

                /*** CHECK SAME CLINICID, ALL CLINICIDS SHOULD BE UNIQUE */
                if (CheckUniqueBusinessClinicID_V5(fullClaimRequest.clinicid, businessID).Tables["Business"].Rows.Count > 0)
                    throw new OpusException("Angivet klinikID (" + fullClaimRequest.clinicid + ") finns registrerat på fler än ett företag i databasen.\nKontakta support för att få hjälp!");

                // The ATB block is attached only for a count above zero; a zero count leaves
                // atbusage unset and none of the three ATB fields is sent.
                if (OPUS.General.Functions.NotDBNullInt(claimMessageRow["ATBUsageCount"]) > 0)
                {
                    if (claimMessageRow["ATBUsageCount"] != DBNull.Value) atbUsage.atbnumber = claimMessageRow["ATBUsageCount"].ToString();
                    if (claimMessageRow["TeethCount"] != DBNull.Value) atbUsage.teethcount = claimMessageRow["TeethCount"].ToString();
                    if (claimMessageRow["UntreatedTeethCount"] != DBNull.Value) atbUsage.untreatedteethcount = claimMessageRow["UntreatedTeethCount"].ToString();

                    fullClaimRequest.atbusage = atbUsage;
                }

                // STB usage is sent only when the amount is present and above zero and STBCause is
                // present and nonzero. An amount with no cause fills stbUsage but never attaches
                // it.
                if (claimMessageRow["STBAmount"] != DBNull.Value)
                {
                    decimal stbAmount;
                    stbAmount = Convert.ToDecimal(claimMessageRow["STBAmount"]);

                    if (stbAmount > 0)
                    {
                        // The "#" format rounds to a whole number with no decimals; for example
                        // 1234.6 becomes "1235".
                        stbUsage.stbamountclaimed = stbAmount.ToString("#");

                        // The (int) cast requires STBCause to be stored as an int; any other
                        // column type throws here.
                        if (claimMessageRow["STBCause"] != DBNull.Value && (int)claimMessageRow["STBCause"] != 0)
                        {
                            stbUsage.stbcause = claimMessageRow["STBCause"].ToString();
                            fullClaimRequest.stbusage = stbUsage;
                        }
                    }
                }


                //hämta från datasetet
                DataRow[] treatments = claimMessageRow.GetChildRows("SeClaimMessageTreatments");

                // The array is sized from the child rows reached through the
                // SeClaimMessageTreatments relation, so only this message's treatments are sent,
                // not the whole treatments table.
                fullClaimRequest.treatment = new FullClaimRequest4TypeTreatment[treatments.Length];

                for (int i = 0; i < treatments.Length; i++)
                {
                    treatmentRow = treatments[i];

                    fullClaimRequest.treatment[i] = new FullClaimRequest4TypeTreatment();
                    fullClaimRequest.treatment[i].itemid = OPUS.General.Functions.NotDBNullInt(treatmentRow["ItemID"]).ToString();
                    // Diagnosis codes are left-padded with zeros to four characters; for example
                    // "12" becomes "0012", and longer codes are kept as they are.
                    fullClaimRequest.treatment[i].diagnosis = OPUS.General.Functions.NotDBNullString(treatmentRow["DiagnosisCode"]).PadLeft(4, '0');

                    //Skicka alternativ behandlingskod om sådan finns!
                    if (treatmentRow["AlternateTreatmentCode"] != DBNull.Value &&
                    treatmentRow["AlternateTreatmentCode"].ToString().Length != 0)
                    {
                        // A non-empty alternate treatment code takes precedence over
                        // TreatmentCode. If neither is set, the treatment field stays null.
                        fullClaimRequest.treatment[i].treatment = OPUS.General.Functions.NotDBNullString(treatmentRow["AlternateTreatmentCode"]);
                    }
                    else
                        if (treatmentRow["TreatmentCode"] != DBNull.Value)
                    {
                        fullClaimRequest.treatment[i].treatment = OPUS.General.Functions.NotDBNullString(treatmentRow["TreatmentCode"]);
                    }

                    if (treatmentRow["Referral"] != DBNull.Value)
                    {
                        // The value must parse as an integer or int.Parse throws. Only 1 sets the
                        // referral.
                        if (int.Parse(treatmentRow["Referral"].ToString()) == 1)
                        {
                            // XmlSerializer emits an optional value field only when its matching
                            // Specified flag is true, so both must be set for the referral to be
                            // sent.
                            fullClaimRequest.treatment[i].referralSpecified = true;
                            fullClaimRequest.treatment[i].referral = true;
                        }
                    }

                    fullClaimRequest.treatment[i].tooth = OPUS.General.Functions.NotDBNullString(treatmentRow["Tooth"]);
                    fullClaimRequest.treatment[i].position = OPUS.General.Functions.NotDBNullString(treatmentRow["Position"]);
                    // Math.Round uses banker's rounding by default: 10.5 becomes "10" and 11.5
                    // becomes "12".
                    fullClaimRequest.treatment[i].price = Math.Round(OPUS.General.Functions.NotDBNullDecimal(treatmentRow["Price"])).ToString();
                }

                //tar datum från första behandlingen i listan
                if (treatments.Length != 0)
                {
                    // The claim date comes from the first child row only, and the cast requires a
                    // non-null DateTime there. With no child rows the date stays
                    // DateTime.MinValue.
                    fullClaimRequest.date = (DateTime)treatments[0]["TreatmentDate"];
                }
                DataSet ds_dentalCareContract;
                bool isAfterStartDate;
                // Fetches the patient's contract rows of creation type FK; only the first row's
                // StartDate is used below.
                ds_dentalCareContract = GetDentalCareContractByPatientID_V5(int.Parse(claimMessageRow["PatientActor_ID"].ToString()), DentalCareContractCreationType.FK);
                // True only when a claim date was set, a contract exists, and the claim date falls
                // before the contract's StartDate. A date left at MinValue therefore gives false.
                isAfterStartDate = (fullClaimRequest.date > DateTime.MinValue &&
                    ds_dentalCareContract.Tables[0].Rows.Count > 0 &&
                    fullClaimRequest.date < (DateTime)ds_dentalCareContract.Tables[0].Rows[0]["StartDate"]);
                // This loop scans only this claim message's treatments. The first row with
                // Fordeling "N" decides the flag when a contract
                // exists and the claim date is not before its start.
                foreach (DataRow row in treatments)
                {
                    
                    if (ds_dentalCareContract.Tables[0].Rows.Count > 0 &&
                        row["Fordeling"].ToString() == "N" && !isAfterStartDate)
                    {
                        // The Specified flag is needed for XmlSerializer to emit the value; the
                        // break keeps the first matching treatment as the only one that sets it.
                        fullClaimRequest.temporarilydisregardsubscription = true;
                        fullClaimRequest.temporarilydisregardsubscriptionSpecified = true;
                        break;
                    }

                }

                // Network and SOAP faults from this call land in the catch below and come back to
                // the caller as converted OpusExceptions.
                fullClaimResponse = ws.FKTVSubmitClaimv4(fullClaimRequest);

                if (fullClaimResponse == null) //något gick åt skogen!
                {
                    oex = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else //om inte, kolla felmeddelande!
                {
                    // The exact runtime type is compared, so only an ErrorResponseType reply is
                    // turned into an error here.
                    if (fullClaimResponse.GetType() == typeof(ErrorResponseType))
                    {
                        oex = GetOpusException_V5((ErrorResponseType)(object)fullClaimResponse, true);
                    }
                }

            }
            catch (Exception ex)
            {
                //Convert all exceptions
                throw GetOpusException(ex);
            }

            //kasta vidare utanför try catch pga att vi annars visar ett felmeddelande 2 ggr.
            //detta utförs t ex om fullclaimresponse.geteype är errorresponse
            if (oex != null)
            {
                // Thrown outside the conversion catch so the error is not converted and shown a
                // second time.
                throw oex;
            }

            try
            {
                // Any reply that is neither null nor an error is cast to ReceiptType. Another type
                // would throw InvalidCastException, which the catch below rethrows with no
                // rollback because no transaction exists yet.
                ReceiptType response = (ReceiptType)(object)fullClaimResponse;
                DataRow row = ds.Tables["SeClaimMessage"].Rows[currentRow];

                // RequestID is replaced with the id the service returns; new Guid throws
                // FormatException if that text is not a Guid.
                row["RequestID"] = new Guid(response.requestid);
                row["Submitted"] = true;
                row["SubmittedDate"] = DateTime.Now;
                // The pre-assessment status is moved to Saved only when it is already nonzero; a
                // zero status is left untouched.
                if (OPUS.General.Functions.NotDBNullInt(row["PreAssessmentClaimStatus"]) != 0)
                {
                    row["PreAssessmentClaimStatus"] = PreAssessmentClaimStatusType.Saved;
                }

                // A fresh connection is opened for the save, separate from any connection the
                // caller holds.
                sqlConn = new SqlConnection(LoginInfo.ConnectionString);
                sqlConn.Open();
                transaction = sqlConn.BeginTransaction();

                // The save may replace ds through ref, and the replaced DataSet is the one
                // returned. Commit runs only after the save returns without throwing.
                UpdateSeClaimMessageTable_V5(ref sqlConn, ref transaction, ref ds);
                transaction.Commit();

                return ds;
            }
            catch (Exception ex)
            {
                // Rollback runs only if the transaction was started. A failure before
                // BeginTransaction has nothing to roll back.
                if (transaction != null)
                {
                    transaction.Rollback();
                }
                throw ex;
            }
            finally
            {
                // Runs on success too, including after the return above, so the connection is
                // closed in every case where it was created.
                if (sqlConn != null) sqlConn.Close();
            }
        }

        /// <summary>
        /// Skickar en "reverse claim request" till Tandvårdsstödet via webservice.
        /// </summary>
        public DataSet TandenReverseAndSaveClaimRequest_V5(string strUserSSN, int businessID, string organizationNo, DataSet ds, ref SqlConnection sqlCon, ref SqlTransaction trans)
        {
            // Same deferred-throw pattern as the full claim: a service error is kept here and
            // thrown after the first try block.
            OpusException oex = null;
            OPUS.DataAccess.Dental.TandenV5.ResponseType reverseClaimResponse = null;

            // A false check returns ds unchanged without contacting the service.
            if (VerifyData_V5(organizationNo, strUserSSN, "33399699", "193801033907") == false) return ds;

            try
            {
                // Only the message table is checked; a reversal sends no treatment lines.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1) return ds;

                ReverseClaimRequestType reverseClaimRequest = new ReverseClaimRequestType();

                //ClientCertificates Members to match with the register certificate from FK
                TandenService ws = new TandenService(UrlEndpoint, WSCriticalTimeout);

                ws.ClientCertificates.Add(GetTandenCertificate_V5(businessID));

                DataRow dentalClaimRow = null;
                // Always uses the first message row; there is no row index parameter as in the
                // full claim.
                dentalClaimRow = ds.Tables["SEClaimMessage"].Rows[0];

                if (dentalClaimRow["RequestID"] != DBNull.Value)
                {
                    reverseClaimRequest.requestid = dentalClaimRow["RequestID"].ToString();
                }
                else
                {
                    reverseClaimRequest.requestid = Guid.NewGuid().ToString();
                    dentalClaimRow["RequestID"] = new Guid(reverseClaimRequest.requestid);
                }

                // The reversal targets OriginalClaimID. A DBNull value yields "" through ToString,
                // so the request is sent with an empty claim id.
                reverseClaimRequest.claimid = dentalClaimRow["OriginalClaimID"].ToString();
                reverseClaimRequest.productname = _productname;
                reverseClaimRequest.versionnumber = _productVersion;
                reverseClaimRequest.organizationnumber = organizationNo.Replace("-", "");
                reverseClaimRequest.organizationnumber = reverseClaimRequest.organizationnumber.Replace(" ", "");
                reverseClaimRequest.clinicid = OPUS.General.Functions.NotDBNullInt(dentalClaimRow["ClinicID"]).ToString();
                reverseClaimRequest.vendorname = _vendorname;
                reverseClaimRequest.userid = strUserSSN.Replace("-", "");
                // The interface name is the enum member's name as text, here "ReverseClaimv2".
                reverseClaimRequest.shsinvokedinterface = RequestTypeShsinvokedinterface.ReverseClaimv2.ToString();

                reverseClaimResponse = ws.FKTVReverseClaimv2(reverseClaimRequest);

                if (reverseClaimResponse == null) //något gick åt skogen!
                {
                    oex = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else //om inte, kolla felmeddelande!
                {
                    if (reverseClaimResponse.GetType() == typeof(ErrorResponseType))
                    {
                        oex = GetOpusException_V5((ErrorResponseType)(object)reverseClaimResponse, true);
                    }
                }

            }
            catch (Exception ex)
            {
                //Convert all exceptions
                throw GetOpusException(ex);
            }

            //kasta vidare utanför try catch pga att vi annars visar ett felmeddelande 2 ggr.
            //detta utförs t ex om fullclaimresponse.geteype är errorresponse
            if (oex != null)
            {
                throw oex;
            }

            try
            {
                // A non-null, non-error reply is cast to ReceiptType; any other type throws
                // InvalidCastException into the catch below.
                ReceiptType response = (ReceiptType)(object)reverseClaimResponse;
                DataRow row = ds.Tables["SeClaimMessage"].Rows[0];

                row["RequestID"] = new Guid(response.requestid);
                row["Submitted"] = true;
                row["SubmittedDate"] = DateTime.Now;

                // The connection and transaction are assigned to the caller's ref parameters. This
                // method opens and begins them but never commits or closes them, so the caller
                // owns the commit or rollback and the close.
                sqlCon = new SqlConnection(LoginInfo.ConnectionString);
                sqlCon.Open();
                trans = sqlCon.BeginTransaction();

                UpdateSeClaimMessageTable_V5(ref sqlCon, ref trans, ref ds);

                return ds;
            }
            catch (Exception ex)
            {
                // On failure after the transaction started, it rolls back, closes the connection
                // and clears both ref parameters, so the caller is left with no transaction to
                // finish.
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

        //updaterar CLAIM records med information som erhålla sig från webservice (submitted och requestid -> så vet man vilka som ska tas bort).
        private bool UpdateSeClaimMessageTable_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, ref DataSet ds)
        {
            // A new TandenModifier is created per call and given this facade's LoginInfo.
            TandenModifier dentalMod = new TandenModifier();
            dentalMod.LoginInfo = LoginInfo;

            // The save runs on the caller's connection and transaction, so it commits or rolls
            // back with them. Its returned DataSet replaces the caller's through ref. The method
            // always returns true, and failures surface only as exceptions.
            ds = dentalMod.SaveSEClaimMessage_V3(ref sqlConn, ref sqlTransaction, ds);

            return true;
        }
        #endregion

        #region Pre Assessment Claim records
        /// <summary>
        /// Skickar en "förhandsbedöms-Claim" till Tandvårdsstödet via webservice.
        /// </summary>
        public Guid TandenPreAssessmentClaimRequest_V5(string strUserSSN, int businessID, string organizationNo, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // Declared outside the try because the save step reads requestid and Item from it
            // after the service call.
            PreAssessmentClaimRequest4Type preAssessmentClaimRequest = new PreAssessmentClaimRequest4Type();
            OpusException oex = null;
            OPUS.DataAccess.Dental.TandenV5.ResponseType preAssessmentClaimResponse = null;

            try
            {
                // Guid.Empty means nothing was saved; the same value is returned below for a reply
                // that is not a ReceiptType.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1) return Guid.Empty;

                ItemChoiceType2 patientItemChoice = ItemChoiceType2.socialsecuritynumber;

                //ClientCertificates Members to match with the register certificate from FK
                TandenService ws = new TandenService(UrlEndpoint, WSCriticalTimeout);

                ws.ClientCertificates.Add(GetTandenCertificate_V5(businessID));

                DataRow dentalClaimRow = null;
                DataRow treatmentRow = null;
                string autoPatientID = "";

                // Only the first message row is used, as in the reversal.
                dentalClaimRow = ds.Tables["SEClaimMessage"].Rows[0];

                autoPatientID = GetPatientIdentity_V5((int)dentalClaimRow["PatientActor_ID"], ref patientItemChoice, country, displayedPersonalNo, euCertificate, passportNo);

                if (dentalClaimRow["RequestID"] != DBNull.Value)
                {
                    preAssessmentClaimRequest.requestid = dentalClaimRow["RequestID"].ToString();
                }
                else
                {
                    preAssessmentClaimRequest.requestid = Guid.NewGuid().ToString();
                    dentalClaimRow["RequestID"] = new Guid(preAssessmentClaimRequest.requestid);
                }

                preAssessmentClaimRequest.externalid = preAssessmentClaimRequest.requestid;
                preAssessmentClaimRequest.productname = _productname;
                preAssessmentClaimRequest.versionnumber = _productVersion;
                preAssessmentClaimRequest.organizationnumber = organizationNo.Replace("-", "");
                preAssessmentClaimRequest.organizationnumber = preAssessmentClaimRequest.organizationnumber.Replace(" ", "");
                preAssessmentClaimRequest.clinicid = OPUS.General.Functions.NotDBNullInt(dentalClaimRow["ClinicID"]).ToString();
                preAssessmentClaimRequest.vendorname = _vendorname;
                preAssessmentClaimRequest.userid = strUserSSN.Replace("-", "");
                preAssessmentClaimRequest.dentistid = OPUS.General.Functions.NotDBNullString(dentalClaimRow["ProviderSocialInsuranceNo"]).Replace("-", "");
                preAssessmentClaimRequest.shsinvokedinterface = RequestTypeShsinvokedinterface.PreAssessmentClaimv4.ToString();
                preAssessmentClaimRequest.ItemElementName = patientItemChoice;
                preAssessmentClaimRequest.Item = autoPatientID;
                // A DBNull reason becomes "" through ToString.
                preAssessmentClaimRequest.reason = dentalClaimRow["PreAssessmentReason"].ToString();

                //hämta från datasetet
                preAssessmentClaimRequest.treatment = new PreAssessmentClaimRequest4TypeTreatment[ds.Tables["SEClaimMessageTreatments"].Rows.Count];

                for (int i = 0; i < ds.Tables["SEClaimMessageTreatments"].Rows.Count; i++)
                {
                    treatmentRow = ds.Tables["SEClaimMessageTreatments"].Rows[i];

                    preAssessmentClaimRequest.treatment[i] = new PreAssessmentClaimRequest4TypeTreatment();
                    // itemid here comes from Record_ID, not from ItemID as in the full claim.
                    preAssessmentClaimRequest.treatment[i].itemid = OPUS.General.Functions.NotDBNullInt(treatmentRow["Record_ID"]).ToString();
                    // Diagnosis codes are left-padded with zeros to four characters, as in the
                    // full claim.
                    preAssessmentClaimRequest.treatment[i].diagnosis = OPUS.General.Functions.NotDBNullString(treatmentRow["DiagnosisCode"]).PadLeft(4, '0');

                    if (treatmentRow["TreatmentCode"] != DBNull.Value)
                    {
                        preAssessmentClaimRequest.treatment[i].treatment = OPUS.General.Functions.NotDBNullString(treatmentRow["TreatmentCode"]);
                    }

                    // A missing tooth is sent as "NA"; an empty but non-null tooth value is sent
                    // as an empty string.
                    if (treatmentRow["Tooth"] != DBNull.Value)
                    {
                        preAssessmentClaimRequest.treatment[i].tooth = OPUS.General.Functions.NotDBNullString(treatmentRow["Tooth"]);
                    }
                    else
                    {
                        preAssessmentClaimRequest.treatment[i].tooth = "NA";
                    }

                    // A position that is either DBNull or empty is sent as "NA".
                    if (treatmentRow["Position"] != DBNull.Value)
                    {
                        if (treatmentRow["Position"].ToString().Length != 0)
                        {
                            preAssessmentClaimRequest.treatment[i].position = OPUS.General.Functions.NotDBNullString(treatmentRow["Position"]);
                        }
                        else
                        {
                            preAssessmentClaimRequest.treatment[i].position = "NA";
                        }
                    }
                    else
                    {
                        preAssessmentClaimRequest.treatment[i].position = "NA";
                    }

                    // Banker's rounding: 10.5 becomes "10" and 11.5 becomes "12".
                    preAssessmentClaimRequest.treatment[i].price = Math.Round(OPUS.General.Functions.NotDBNullDecimal(treatmentRow["Price"])).ToString();
                }

                // Exceptions from the call are converted by the catch below; null and error
                // replies are handled right after.
                preAssessmentClaimResponse = ws.FKTVPreAssessmentClaimv4(preAssessmentClaimRequest);

                if (preAssessmentClaimResponse == null) //något gick åt skogen!
                {
                    oex = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else //om inte, kolla felmeddelande!
                {
                    if (preAssessmentClaimResponse.GetType() == typeof(ErrorResponseType))
                    {
                        oex = GetOpusException_V5((ErrorResponseType)(object)preAssessmentClaimResponse, true);
                    }
                }
            }
            catch (Exception ex)
            {
                //Convert all exceptions
                throw GetOpusException(ex);
            }

            //kasta vidare utanför try catch pga att vi annars visar ett felmeddelande 2 ggr.
            //detta utförs t ex om fullclaimresponse.geteype är errorresponse
            if (oex != null)
            {
                throw oex;
            }

            try
            {
                // Only an exact ReceiptType is saved; any other non-error reply returns Guid.Empty
                // and leaves the DataSet unsaved.
                if (preAssessmentClaimResponse.GetType() == typeof(ReceiptType))
                {
                    SqlTransaction transaction = null;
                    SqlConnection sqlConn = null;
                    try
                    {
                        DataRow row = ds.Tables["SeClaimMessage"].Rows[0];

                        // Stores the patient identifier exactly as sent, and the request id as the
                        // string sent rather than one echoed by the service.
                        row["PatientID"] = preAssessmentClaimRequest.Item;
                        row["RequestID"] = preAssessmentClaimRequest.requestid;
                        row["Submitted"] = true;
                        row["SubmittedDate"] = DateTime.Now;
                        // The status is stored as its integer value.
                        row["PreAssessmentClaimStatus"] = (int)Main.PreAssessmentClaimStatusType.Submitted;

                        sqlConn = new SqlConnection(LoginInfo.ConnectionString);
                        sqlConn.Open();
                        transaction = sqlConn.BeginTransaction();

                        UpdateSeClaimMessageTable_V5(ref sqlConn, ref transaction, ref ds);
                        transaction.Commit();
                        // The return happens after Commit. The inner finally still closes the
                        // connection.
                        return new Guid(preAssessmentClaimRequest.requestid);

                    }
                    catch (Exception ex)
                    {
                        // Rollback runs only when BeginTransaction was reached; earlier failures
                        // have no transaction to undo.
                        if (transaction != null)
                        {
                            transaction.Rollback();
                        }
                        throw ex;
                    }
                    finally
                    {
                        if (sqlConn != null) sqlConn.Close();
                    }
                }
                else
                {
                    return Guid.Empty;
                }
            }
            catch (Exception ex)
            {
                // The outer catch rethrows whatever the inner block raised, unchanged.
                throw ex;
            }
        }
        #endregion

        #region Statistical Visit Records


        #endregion

        #region Pre Assessment STB request
        /// <summary>
        /// Skickar en förhandsbedöms-stb-förfrågan till Tandvårdsstödet via webservice.
        /// </summary>
        public int TandenPreAssessmentSTBRequest_V5(string strUserSSN, int businessID, string organizationNo, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo, string cause)
        {
            // Declared outside the try because the save step reads Item and requestid from it
            // after the call.
            PreAssessmentSTBRequest3Type preAssessmentSTBRequest = new PreAssessmentSTBRequest3Type();
            OpusException oex = null;
            // Same deferred-throw pattern as the other sends.
            ResponseType preAssessmentSTBResponse = null;

            try
            {
                // -1 means nothing was saved; it is also returned below for a reply that is not a
                // ReceiptType.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1) return -1;

                ItemChoiceType3 patientItemChoice = ItemChoiceType3.socialsecuritynumber;

                //ClientCertificates Members to match with the register certificate from FK
                TandenService ws = new TandenService(UrlEndpoint, WSCriticalTimeout);

                ws.ClientCertificates.Add(GetTandenCertificate_V5(businessID));

                DataRow dentalClaimRow = null;
                string autoPatientID = "";

                // Only the first message row is used.
                dentalClaimRow = ds.Tables["SEClaimMessage"].Rows[0];

                autoPatientID = GetPatientIdentity_V5((int)dentalClaimRow["PatientActor_ID"], ref patientItemChoice, country, displayedPersonalNo, euCertificate, passportNo);

                // The interface name is the enum member's name as text, here "PreAssessmentSTBv3".
                preAssessmentSTBRequest.shsinvokedinterface = RequestTypeShsinvokedinterface.PreAssessmentSTBv3.ToString();

                // As in the other sends, an existing RequestID is reused and a new one is written
                // back into the row.
                if (dentalClaimRow["RequestID"] != DBNull.Value)
                {
                    preAssessmentSTBRequest.requestid = dentalClaimRow["RequestID"].ToString();
                }
                else
                {
                    preAssessmentSTBRequest.requestid = Guid.NewGuid().ToString();
                    dentalClaimRow["RequestID"] = new Guid(preAssessmentSTBRequest.requestid);
                }

                preAssessmentSTBRequest.vendorname = _vendorname;
                preAssessmentSTBRequest.productname = _productname;
                preAssessmentSTBRequest.versionnumber = _productVersion;
                // The organisation number loses dashes and then spaces before sending.
                preAssessmentSTBRequest.organizationnumber = organizationNo.Replace("-", "");
                preAssessmentSTBRequest.organizationnumber = preAssessmentSTBRequest.organizationnumber.Replace(" ", "");
                preAssessmentSTBRequest.userid = strUserSSN.Replace("-", "");
                preAssessmentSTBRequest.externalid = preAssessmentSTBRequest.requestid;
                preAssessmentSTBRequest.clinicid = OPUS.General.Functions.NotDBNullInt(dentalClaimRow["ClinicID"]).ToString();
                preAssessmentSTBRequest.Item = autoPatientID;
                preAssessmentSTBRequest.ItemElementName = patientItemChoice;
                // The STB cause comes from the cause parameter, not from the row. No treatment
                // lines are sent with this request.
                preAssessmentSTBRequest.stbcause = cause;

                preAssessmentSTBResponse = ws.FKTVPreAssessmentSTBv3(preAssessmentSTBRequest);

                if (preAssessmentSTBResponse == null) //något gick åt skogen!
                {
                    oex = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else //om inte, kolla felmeddelande!
                {
                    if (preAssessmentSTBResponse.GetType() == typeof(ErrorResponseType))
                    {
                        oex = GetOpusException_V5((ErrorResponseType)(object)preAssessmentSTBResponse, true);
                    }
                }

            }
            catch (Exception ex)
            {
                //Convert all exceptions
                throw GetOpusException(ex);
            }

            //kasta vidare utanför try catch pga att vi annars visar ett felmeddelande 2 ggr.
            //detta utförs t ex om fullclaimresponse.geteype är errorresponse
            if (oex != null)
            {
                throw oex;
            }

            try
            {
                // Only an exact ReceiptType leads to the save; other replies return -1.
                if (preAssessmentSTBResponse.GetType() == typeof(ReceiptType))
                {
                    SqlTransaction transaction = null;
                    SqlConnection sqlConn = null;
                    try
                    {
                        DataRow row = ds.Tables["SeClaimMessage"].Rows[0];

                        row["PatientID"] = preAssessmentSTBRequest.Item;
                        row["RequestID"] = preAssessmentSTBRequest.requestid;
                        row["Submitted"] = true;
                        row["SubmittedDate"] = DateTime.Now;
                        // The status is stored as its integer value.
                        row["PreAssessmentClaimStatus"] = (int)Main.PreAssessmentClaimStatusType.Submitted;

                        sqlConn = new SqlConnection(LoginInfo.ConnectionString);
                        sqlConn.Open();
                        transaction = sqlConn.BeginTransaction();

                        UpdateSeClaimMessageTable_V5(ref sqlConn, ref transaction, ref ds);
                        transaction.Commit();
                        // Returns the SeClaimMessageID read from the row taken before the save,
                        // after Commit. int.Parse throws if that value is DBNull or not numeric.
                        return int.Parse(row["SeClaimMessageID"].ToString());
                    }
                    catch (Exception ex)
                    {
                        if (transaction != null)
                        {
                            // Rolls back only if BeginTransaction was reached.
                            transaction.Rollback();
                        }
                        throw ex;
                    }
                    finally
                    {
                        if (sqlConn != null) sqlConn.Close();
                    }
                }
                else
                {
                    return -1;
                }
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }
        #endregion

        #region Main Response - Receive Response from Tandenwebservice

        /// <summary>
        /// Convenience overload for callers with no request id; it goes through the two-argument
        /// version with Guid.Empty.
        /// </summary>
        public DataSet GetSubmitClaimResponse_V5(int businessID)
        {
            return GetSubmitClaimResponse_V5(businessID, System.Guid.Empty);
        }

        #endregion

        /// <summary>
        /// Reads the visit from the DataRowView and its treatments from the first table of dataset;
        /// nothing comes from SEClaimMessage.
        /// </summary>
        public void TandenStatisticalVisitRequest_V5(string strUserSSN, int businessID, string organizationNo, string clinicID, string country, string displayedPersonalNo, string euCertificate, string passportNo, DataRowView row, DataSet dataset)
        {
            StatisticalVisitRequest3Type request = new StatisticalVisitRequest3Type();
            OpusException oex = null;
            // Same deferred-throw pattern as the claim sends: a service error found in the first
            // try is thrown after it.
            ResponseType response = null;

            try
            {
                // Starts as socialsecuritynumber; the identity lookup may change it through ref.
                ItemChoiceType5 patientItemChoice = ItemChoiceType5.socialsecuritynumber;

                // PatientActor_ID goes through its string form, so int.Parse throws on DBNull or
                // non-numeric text.
                string autoPatientID = GetPatientIdentity_V5(int.Parse(row["PatientActor_ID"].ToString()), ref patientItemChoice, country, displayedPersonalNo, euCertificate, passportNo);

                //ClientCertificates Members to match with the register certificate from FK
                TandenService ws = new TandenService(UrlEndpoint, WSCriticalTimeout);

                // The business's client certificate must be attached before the service call.
                ws.ClientCertificates.Add(GetTandenCertificate_V5(businessID));

                request.shsinvokedinterface = RequestTypeShsinvokedinterface.StatisticalVisitv3.ToString();
                // A new request id is generated on every call and is not stored in the row.
                request.requestid = System.Guid.NewGuid().ToString();
                request.vendorname = _vendorname;
                request.productname = _productname;
                request.versionnumber = _productVersion;
                // Only dashes are removed from the organisation number here; spaces are kept,
                // unlike in the claim requests.
                request.organizationnumber = organizationNo.Replace("-", "");
                request.userid = strUserSSN.Replace("-", "");
                // The clinic id is taken from the parameter exactly as given.
                request.clinicid = clinicID;
                request.Item = autoPatientID;
                request.ItemElementName = patientItemChoice;
                // The date is round-tripped through text, so DateTime.Parse depends on the current
                // culture reading back what ToString produced.
                request.date = DateTime.Parse(row["TreatmentDate"].ToString());
                // The visit is flagged as an EU patient only when the identity lookup chose a
                // foreign identity number.
                request.eupatient = patientItemChoice == ItemChoiceType5.foreignidentitynumber;
                // Sex 1 maps to M and any other integer to F; a non-numeric value makes int.Parse
                // throw.
                request.gender = int.Parse(row["Sex"].ToString()) == 1 ? Gender.M : Gender.F;
                request.cause = row["Cause"].ToString();
                request.teethcount = row["TeethCount"].ToString();
                request.untreatedteethcount = row["UntreatedTeethCount"].ToString();
                // Every row in the first table of dataset becomes one treatment line.
                request.treatment = new StatisticalVisitRequest3TypeTreatment[dataset.Tables[0].Rows.Count];

                for (int i = 0; i < dataset.Tables[0].Rows.Count; i++)
                {
                    request.treatment[i] = new StatisticalVisitRequest3TypeTreatment();
                    // These fields are taken through ToString with no null handling, so a DBNull
                    // column is sent as an empty string.
                    request.treatment[i].itemid = dataset.Tables[0].Rows[i]["SeStatisticalVisitTreatmentsID"].ToString();
                    request.treatment[i].diagnosis = dataset.Tables[0].Rows[i]["DiagnosisCode"].ToString();
                    request.treatment[i].treatment = dataset.Tables[0].Rows[i]["TreatmentCode"].ToString();
                    request.treatment[i].tooth = dataset.Tables[0].Rows[i]["Tooth"].ToString();
                    request.treatment[i].position = dataset.Tables[0].Rows[i]["Position"].ToString();
                }

                // Exceptions from the call are converted in the catch below.
                response = ws.FKTVStatisticalVisitv3(request);

                if (response == null) //något gick åt skogen!
                {
                    oex = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else //om inte, kolla felmeddelande!
                {
                    if (response.GetType() == typeof(ErrorResponseType))
                    {
                        oex = GetOpusException_V5((ErrorResponseType)(object)response, true);
                    }
                }

            }
            catch (Exception ex)
            {
                //Convert all exceptions
                throw GetOpusException(ex);
            }

            //kasta vidare utanför try catch pga att vi annars visar ett felmeddelande 2 ggr.
            //detta utförs t ex om fullclaimresponse.geteype är errorresponse
            if (oex != null)
            {
                throw oex;
            }

            try
            {
                // Only an exact ReceiptType updates the row; any other non-error reply returns
                // without changes.
                if (response.GetType() == typeof(ReceiptType))
                {
                    try
                    {
                        row["SubmittedDate"] = System.DateTime.Now;
                        row["Submitted"] = true;
                        // Marks the visit as accepted and clears any earlier response message
                        // before saving.
                        row["FKResponse"] = 1;
                        row["FKResponseMessage"] = "";
                        StatisticalModifier mod = new StatisticalModifier();
                        // Saves the underlying DataRow through StatisticalModifier, with no
                        // transaction opened by this method.
                        mod.UpdateSeStatisticalVisit(row.Row);
                    }
                    catch (Exception ex)
                    {
                        throw ex;
                    }
                }
            }
            catch (Exception ex)
            {
                throw ex;
            }

        }
    }
}
