/*
 * Sends patient registration, patient checks and claim validation to a Tanden web service, then
 * stores the results locally. Each call first passes VerifyData_V5 and builds a request from
 * method arguments, claim DataSet rows and the instance's vendor, product and version fields. It
 * then sends the request through a TandenService with the business's client certificate attached.
 * Error responses and thrown exceptions become OpusException instances. Successful responses are
 * copied back into DataSets and saved through TandenModifier and RecordModifier, the claim saves
 * sharing one SqlConnection and SqlTransaction. A claim is validated first, which fills RequestID
 * and ValidationResult on its rows, and only then saved; TandenValidateAndSaveClaimRequest_V5 runs
 * the two steps in that order.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Security.Cryptography.X509Certificates;
using OPUS.General;
using OPUS.Main;
using OPUS.DataAccess.Dental;
using TandenService = OPUS.DataAccess.Dental.TandenV5.TandenService;
using OPUS.DataAccess;
using ATBUsageType = OPUS.DataAccess.Dental.TandenV5.ATBUsageType2;
using CheckPatientRequestType = OPUS.DataAccess.Dental.TandenV5.CheckPatientRequest3Type;
using CheckPatientResponseType = OPUS.DataAccess.Dental.TandenV5.CheckPatientResponse5Type;
using ErrorResponseType = OPUS.DataAccess.Dental.TandenV5.ErrorResponseType;
using FullClaimRequestTypeTreatment = OPUS.DataAccess.Dental.TandenV5.FullClaimRequest4TypeTreatment;
using FullClaimRequestTypeStbusage = OPUS.DataAccess.Dental.TandenV5.FullClaimRequest4TypeStbusage;
using ItemChoiceType = OPUS.DataAccess.Dental.TandenV5.ItemChoiceType;
using ItemChoiceType1 = OPUS.DataAccess.Dental.TandenV5.ItemChoiceType1;
using ReceiptType = OPUS.DataAccess.Dental.TandenV5.ReceiptType;
using RegisterPatientRequestType = OPUS.DataAccess.Dental.TandenV5.RegisterPatientRequestType;
using ResponseType = OPUS.DataAccess.Dental.TandenV5.ResponseType;
using RequestTypeShsinvokedinterface = OPUS.DataAccess.Dental.TandenV5.RequestTypeShsinvokedinterface;
using ValidateClaimRequestType = OPUS.DataAccess.Dental.TandenV5.FullClaimRequest4Type;
using ValidateClaimResponseType = OPUS.DataAccess.Dental.TandenV5.ValidateClaimResponse4Type;
using ValidateClaimItemStatusType = OPUS.DataAccess.Dental.TandenV5.ValidateClaimItemStatusType;
using OPUS.Data.Dental;

using OPUS.BusinessLogic;

using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;

namespace OPUS.DataAccess.Dental
{
    /// <summary>
    /// Public class TandenFacade.
    /// </summary>
    public partial class TandenFacade : Base
    {
        #region Functions



        /// <summary>
        /// Registers a patient with the service and returns a DataSet with a "ReceiptResponse"
        /// table holding one row (RequestID, OrganizationNumber) when the service answers with a
        /// ReceiptType. If VerifyData_V5 rejects the input, the returned DataSet has no tables at
        /// all, so callers must not assume "ReceiptResponse" exists. An ErrorResponseType answer is
        /// thrown as an OpusException after the first try block, and any other exception is mapped
        /// through GetOpusException.
        /// </summary>
        public DataSet TandenRegisterPatient_V5(int businessID, string strUserSSN, string orgNo, string country,
            int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            DataSet dsReturn = new DataSet();
            OpusException oex = null;
            ReceiptType receipt = null;
            ResponseType commonResponse = null;

            if (VerifyData_V5(orgNo, strUserSSN, "00000000", "190001010000") == false)
            {
                return dsReturn;
            }

            try
            {
                // Passed by ref so GetPatientIdentity_V5 can change it, but this method only puts
                // the returned string into the foreignidentitynumber field and does not read
                // identityType again.
                ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
                string identity = GetPatientIdentity_V5(actorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);


                TandenService service = new TandenService(UrlEndpoint, WSDefaultTimeout);
                // The certificate is chosen per businessID and has to be on the client before the
                // service call further down.
                service.ClientCertificates.Add(GetTandenCertificate_V5(businessID));
                RegisterPatientRequestType request = new RegisterPatientRequestType();

                //create new outputs dataset with default columns&tables
                dsReturn.Tables.Add(new DataTable("ReceiptResponse"));
                // The table and its columns are created before the call, so a response that is
                // neither an error nor a receipt still returns the table, with no rows.
                dsReturn.Tables["ReceiptResponse"].Columns.Add("RequestID", typeof(Guid));
                dsReturn.Tables["ReceiptResponse"].Columns.Add("OrganizationNumber", typeof(string));

                request.requestid = Guid.NewGuid().ToString();
                request.surname = surname;
                request.name = name;
                request.birthdate = birthdate;
                request.country = country; //SE
                request.foreignidentitynumber = identity;
                // Dashes and spaces are both stripped, e.g. "12-34 56" becomes "123456"; userid
                // below only loses its dashes.
                request.organizationnumber = orgNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.RegisterPatient.ToString();
                request.userid = strUserSSN.Replace("-", "");
                request.vendorname = this._vendorname;
                request.productname = this._productname;
                request.versionnumber = this._productVersion;

                // make call to tanden WS
                commonResponse = service.FKTVRegisterPatient(request);
                //test if response is an error
                if (commonResponse.GetType() == typeof(ErrorResponseType))
                {
                    // The exception is kept and thrown after the try, so it does not pass through
                    // the catch block's GetOpusException mapping.
                    oex = GetOpusException_V5((ErrorResponseType)commonResponse, true);
                }
            }//close try
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }//close catch
            //if response contains error, throw exception
            if (oex != null)
            {
                throw oex;
            }

            //Transfer value on the DataSet
            try
            {
                //Test if receiptType
                if (commonResponse.GetType() == typeof(ReceiptType))
                {
                    receipt = (ReceiptType)commonResponse;

                    //write response to dataset
                    DataRow dr = dsReturn.Tables["ReceiptResponse"].NewRow();
                    dr["RequestID"] = new Guid(receipt.requestid);
                    dr["OrganizationNumber"] = receipt.organizationnumber;
                    dsReturn.Tables["ReceiptResponse"].Rows.Add(dr);
                }//close if
                return dsReturn;
            }//close try
            catch (Exception ex)
            {
                throw ex;
            }//close catch
        }//close function

        /// <summary>
        /// Maps any exception to an OpusException by exact runtime type: a WebException becomes
        /// ServerGeneral with a fixed network message and the original as inner exception. A
        /// SoapException is handed to GetOpusException_V5, and an OpusException is returned as is.
        /// Everything else, including types derived from these three, is wrapped as ServerGeneral
        /// with the original message and the exception as inner.
        /// </summary>
        OpusException GetOpusException(Exception ex)
        {
            OpusException oex = null;
            if (ex.GetType() == typeof(System.Net.WebException))
            {
                oex = new OpusException("An error occurred while trying to access the network.", OpusExceptionType.ServerGeneral, (System.Net.WebException)ex);
            }//end if
            else if (ex.GetType() == typeof(SoapException))
            {
                oex = GetOpusException_V5((SoapException)ex, true);
            }//end else if
            else if (ex.GetType() == typeof(OpusException))
            {
                oex = (OpusException)ex;
            }//end else if
            else
            {
                oex = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
            }//end else
            return oex;
        }//close function


        /// <summary>
        /// Saves a validated claim in one transaction: first the claim message and treatment tables
        /// are updated from the validation response, then one journal record is created. The record
        /// is a preassessment record or a TVR 2008 record. The transaction commits only when the
        /// record creation returns a non-zero ID and rolls back otherwise. The same ds is returned
        /// either way. stbAmount defaults to 0 when callers leave it out.
        /// </summary>
        public DataSet SaveClaimRequest_V5(DataSet ds,
            ValidateClaimResponseType claimResponseType4, int employeeLicenseID, int businessLicenseID,
            int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID,
            decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount = 0m)
        {

            //Verify that there are claims to send.
            if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
            {
                return ds;
            }
            string strHighCostComment = "";

            // The connection is closed when this method ends, including when an exception occurs.
            SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
            sqlConn.Open();
            //start a transaction in this connection (has to be rolled back or commited later)
            SqlTransaction sqlTransaction = sqlConn.BeginTransaction();
            try
            {
                //Update the SeClaimMessage and SeClaimMessageTreatments tables.
                UpdateSeClaimMessageTable_V5(ref sqlConn, ref sqlTransaction, ref ds, claimResponseType4);

                RecordModifier recordModifier = new RecordModifier();
                // RecordModifier needs the caller's LoginInfo to reach the same database.
                recordModifier.LoginInfo = this.LoginInfo;

                DataSet dsNewRecord = new DataSet();
                dsNewRecord.Tables.Add("Journal");

                //Create journal record
                int newID = 0;
                //Start of new ZoomNote-format for SE
                if (preassessment)
                {
                    //Create DSNewPreassessmentRecord     
                    newID = recordModifier.CreateSePreassessmentRecord(ref sqlConn, ref sqlTransaction, dsNewRecord,
                        employeeLicenseID, businessLicenseID, customerID, recordTextPatient, userID, (int)ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"]);
                }
                else
                {
                    // Check if High Cost start date should be save to the TVR note
                    DateTime HighCostStartDate = new DateTime();
                    // Only for a non-preassessment claim with HighCostResetFlag set does the TVR
                    // record get a high-cost start date and comment; otherwise HighCostStartDate
                    // stays default(DateTime), i.e. DateTime.MinValue, and strHighCostComment
                    // stays empty.
                    if (Functions.NotDBNullBool(ds.Tables["SeClaimMessage"].Rows[0]["HighCostResetFlag"]))
                    {
                        // Takes the date of the first treatment row only; the cast throws if there
                        // is no such row or the value is DBNull, which lands in the catch and
                        // rolls back.
                        HighCostStartDate = (DateTime)ds.Tables["SeClaimMessageTreatments"].Rows[0]["treatmentDate"];
                        // Record is stored as one minute after midnight, this is for the DSA studenteas
                        HighCostStartDate = new DateTime(HighCostStartDate.Year, HighCostStartDate.Month, HighCostStartDate.Day, 0, 1, 0);
                        // ToShortDateString formats with the current culture, so the text in the
                        // comment depends on the server's culture settings.
                        strHighCostComment = "Ersättningsperiod påbörjad, Datum " + HighCostStartDate.ToShortDateString();
                    }
                    //Create the 2008 EligibilityRecord
                    newID = recordModifier.CreateSeTVR2008Record(ref sqlConn, ref sqlTransaction, dsNewRecord,
                                              employeeLicenseID, businessLicenseID, customerID, customerTVRID,
                                              recordTextPatient, recordTextTVR, userID,
                                              (int)ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"], claimAmount, HighCostStartDate, strHighCostComment,
                                              0, //EUClaimID is in SEClaimMessage for Sweden!
                                              Functions.NotDBNullInt(ds.Tables["SEClaimMessage"].Rows[0]["ATBUsageCount"]), atbAmount, stbAmount, 0);
                }//end if/else preassementsave
                //End of new ZoomNote-format for SE

                //If saving was successful, commit, otherwise roll back
                if (newID != 0)
                {
                    // A zero newID means no record was created, so the claim message update made
                    // above is rolled back as well; the caller still gets ds back without an
                    // exception.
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
                // Any failure in the update or record creation undoes both before the exception is
                // mapped and thrown.
                sqlTransaction.Rollback();
                OpusException oex = this.GetOpusException(ex);
                //throw the opusexception from the claim save failing
                throw oex;
            }
            finally
            {
                // Closing in finally releases the connection on success, rollback and exception
                // alike.
                sqlConn.Close();
            }
        }

        /// <summary>
        /// Writes only the validation results to the claim tables, with no journal record; returns
        /// immediately when there are no claim rows.
        /// </summary>
        public DataSet SaveClaimRequest_V5(DataSet ds, ValidateClaimResponseType claimResponseType4)
        {
            //Verify that there are claims to send.
            if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
            {
                return ds;
            }

            SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
            sqlConn.Open();
            //start a transaction in this connection (has to be rolled back or commited later)
            SqlTransaction sqlTransaction = sqlConn.BeginTransaction();
            try
            {
                //Update the SeClaimMessage and SeClaimMessageTreatments tables.
                UpdateSeClaimMessageTable_V5(ref sqlConn, ref sqlTransaction, ref ds, claimResponseType4);

                // Commits whether or not UpdateSeClaimMessageTable_V5 actually saved anything,
                // since its return value is not checked.
                sqlTransaction.Commit();
                return ds;
            }
            catch (Exception ex)
            {
                sqlTransaction.Rollback();
                throw GetOpusException(ex);
            }
            finally
            {
                sqlConn.Close();
            }
        }


        /// <summary>
        /// UpdateSeClaimMessageTable writes the validation results to the claim message tables and saves them.
        /// </summary>
        bool UpdateSeClaimMessageTable_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, ref DataSet ds,
            ValidateClaimResponseType claimResponseType4)
        {
            DataRow drClaimMessageTable = ds.Tables["SeClaimMessage"].Rows[0];

            //Return on null response.
            if (claimResponseType4 == null)
            {
                return false;
            }

            drClaimMessageTable["OpusClaimAmountResult"] = claimResponseType4.claimamount;

            //Check if all treatments are denied, placed first so that we always check, even when there are
            //no itemresults
            bool anyTreatmentsAccepted = true;


            if (claimResponseType4.itemresult != null)
            {
                //Add the validation result to the rows.
                for (int i = 0; i < claimResponseType4.itemresult.Length; i++)
                {
                    // The filter is built by concatenating the item id, e.g. itemid "7" gives
                    // "ItemID = 7"; if several rows share an ItemID only the first is updated.
                    DataRow[] drTreatmentRows = ds.Tables["SeClaimMessageTreatments"].Select("ItemID = " + claimResponseType4.itemresult[i].itemid);
                    if (drTreatmentRows.Length > 0)
                    {
                        drTreatmentRows[0]["ValidationResult"] = claimResponseType4.itemresult[i].status;

                        if (claimResponseType4.itemresult[i].reimbursementcomment != null)
                            drTreatmentRows[0]["ValidationResultComment"] = drTreatmentRows[0]["ValidationResultComment"]?.ToString() + claimResponseType4.itemresult[i].reimbursementcomment;

                        //Check if denied
                        if (claimResponseType4.itemresult[i].status == ValidateClaimItemStatusType.D)
                        {
                            anyTreatmentsAccepted = false;
                        }
                    }
                }
            }

            //Update the database if any treatments were accepted or if there were any updates to Tanden results.
            if (anyTreatmentsAccepted || ds.HasChanges())
            {
                TandenModifier modifier = new TandenModifier();
                modifier.LoginInfo = this.LoginInfo;
                // Because ds is a ref parameter, the DataSet returned by SaveSEClaimMessage_V3
                // also replaces the caller's variable.
                ds = modifier.SaveSEClaimMessage_V3(ref sqlConn, ref sqlTransaction, ds);
                return true;
            }
            else
            {
                return false;
            }
        }//end function

        #endregion


        /// <summary>
        /// Builds a ValidateClaim request from the first SEClaimMessage row and all
        /// SEClaimMessageTreatments rows, sends it, and on success marks the claim validated and
        /// writes per-item results into ds. It returns a response object with no fields set when
        /// VerifyData_V5 fails. It returns null when there are no claim rows or the answer is not a
        /// ValidateClaimResponseType. Otherwise it returns the service's response.
        /// </summary>
        public ValidateClaimResponseType TandenValidateClaimRequest_V5(string strUserSSN, int businessID,
          string organizationNo, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo, FKClaimMode claimMode)
        {
            ValidateClaimRequestType fullRequestType4 = new ValidateClaimRequestType();
            OpusException oex = null;
            ResponseType commonResponse = null;

            // if organizationnumber, userid, projectid is empty return an empty dataset
            if (VerifyData_V5(organizationNo, strUserSSN, "00000000", "190001010000") == false)
                return new ValidateClaimResponseType(); //=emptyDataSet

            try
            {
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                {
                    return null; //No claims to send
                }
                // Always created, but attached to the request only when ATBUsageCount is set and
                // non-zero.
                ATBUsageType ATUsageType2 = new ATBUsageType();
                ItemChoiceType1 identityType = ItemChoiceType1.socialsecuritynumber;
                TandenService service = new TandenService(UrlEndpoint, WSDefaultTimeout);
                service.ClientCertificates.Add(GetTandenCertificate_V5(businessID));

                DataRow drClaimMessage = ds.Tables["SEClaimMessage"].Rows[0];
                // The direct int cast requires PatientActor_ID to be a non-null int;
                // GetPatientIdentity_V5 may change identityType, which is sent below as
                // ItemElementName.
                string identity = GetPatientIdentity_V5((int)drClaimMessage["PatientActor_ID"], ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

                if (drClaimMessage["RequestID"] != DBNull.Value)
                {
                    //This guide is always supposted to be set already, since it indloeds the
                    //TandenCheckPatient GUID. At an earlier time there was no checkpatient 
                    //returning a guid, but that time has been left behind.
                    fullRequestType4.requestid = drClaimMessage["RequestID"].ToString();
                }
                else
                {//If guid is not set, set it and also set it in the Claim Message
                    // A newly generated id is written back to the claim row so the same RequestID
                    // is stored with the claim; externalid below always mirrors requestid.
                    fullRequestType4.requestid = Guid.NewGuid().ToString();
                    drClaimMessage["RequestID"] = new Guid(fullRequestType4.requestid);
                }
                fullRequestType4.externalid = fullRequestType4.requestid;
                fullRequestType4.productname = this._productname;
                fullRequestType4.versionnumber = this._productVersion;
                fullRequestType4.organizationnumber = organizationNo.Replace("-", "");
                fullRequestType4.organizationnumber = fullRequestType4.organizationnumber.Replace(" ", "");
                fullRequestType4.clinicid = Functions.NotDBNullInt(drClaimMessage["ClinicID"]).ToString();
                fullRequestType4.vendorname = this._vendorname;
                fullRequestType4.userid = strUserSSN.Replace("-", "");
                fullRequestType4.dentistid = Functions.NotDBNullString(drClaimMessage["ProviderSocialInsuranceNo"]).Replace("-", "");
                fullRequestType4.highcostreset = Functions.NotDBNullBool(drClaimMessage["HighCostResetFlag"]);
                fullRequestType4.shsinvokedinterface = RequestTypeShsinvokedinterface.ValidateClaimv4.ToString();
                // ItemElementName tells the serializer which identity element the Item string
                // stands for, so it must match the type GetPatientIdentity_V5 chose.
                fullRequestType4.ItemElementName = identityType;
                fullRequestType4.Item = identity;

                // LateReason is sent only when it holds text.
                if (Functions.NotDBNullString(drClaimMessage["LateReason"]) != "")
                {
                    fullRequestType4.latesendingreason = drClaimMessage["LateReason"].ToString();
                }

                // A ClaimID is sent only when it is present and not "0", so a zero or null ID
                // leaves claimid unset.
                if (drClaimMessage["ClaimID"] != DBNull.Value && drClaimMessage["ClaimID"].ToString() != "0")
                {
                    fullRequestType4.claimid = Functions.NotDBNullString(drClaimMessage["ClaimID"]);
                }

                //Add earliest dateTime for the treatment plan as date. If if FilkustarNextVisit has a more recent date
                //It does not matter since no reimbursement is paid before the treatment is done if done after
                //the date is done. The date is used to see which COA is to be used.
                if (ds.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
                {
                    // Only the first treatment row's date is used: RegularValidateSubmit sends
                    // TreatmentDate, every other mode sends PlannedTreatmentDate. With no
                    // treatment rows, date stays DateTime.MinValue, which also makes
                    // isClaimDateOutOfPeriod false below.
                    if (claimMode == FKClaimMode.RegularValidateSubmit)
                        fullRequestType4.date = (DateTime)ds.Tables["SEClaimMessageTreatments"].Rows[0]["TreatmentDate"];
                    else
                        fullRequestType4.date = (DateTime)ds.Tables["SEClaimMessageTreatments"].Rows[0]["PlannedTreatmentDate"];
                }

                //atb USAGE
                if (drClaimMessage["ATBUsageCount"] != DBNull.Value
                  && ((int)drClaimMessage["ATBUsageCount"]) != 0)
                {
                    ATUsageType2.atbnumber = Functions.NotDBNullString(drClaimMessage["ATBUsageCount"]);
                    ATUsageType2.teethcount = Functions.NotDBNullInt(drClaimMessage["TeethCount"]).ToString();
                    ATUsageType2.untreatedteethcount = Functions.NotDBNullInt(drClaimMessage["UntreatedTeethCount"]).ToString();
                    fullRequestType4.atbusage = ATUsageType2;
                }

                //STB
                FullClaimRequestTypeStbusage fullClaimRequestTypeStbusage =
                    new FullClaimRequestTypeStbusage();
                // STB data is sent only for an amount above zero, e.g. an STBAmount of 0 leaves
                // stbamountclaimed null, so no stbusage element is attached.
                if (drClaimMessage["STBAmount"] != DBNull.Value
                    && (decimal)drClaimMessage["STBAmount"] > 0)
                {
                    fullClaimRequestTypeStbusage.stbamountclaimed = drClaimMessage["STBAmount"].ToString();
                    fullClaimRequestTypeStbusage.stbcause = drClaimMessage["STBCause"].ToString();
                }
                // if stb amount is assigned in STB usage element add element fullRequestType4
                if (fullClaimRequestTypeStbusage.stbamountclaimed != null)
                {
                    fullRequestType4.stbusage = fullClaimRequestTypeStbusage;
                }

                //TREATMENT INFORMATION
                fullRequestType4.treatment = new FullClaimRequestTypeTreatment[ds.Tables["SEClaimMessageTreatments"].Rows.Count];


                for (int i = 0; i < ds.Tables["SEClaimMessageTreatments"].Rows.Count; i++)
                {
                    DataRow drTreatment = ds.Tables["SEClaimMessageTreatments"].Rows[i];
                    fullRequestType4.treatment[i] = new FullClaimRequestTypeTreatment();
                    fullRequestType4.treatment[i].itemid = Functions.NotDBNullInt(drTreatment["ItemID"]).ToString();
                    // Diagnosis codes are left-padded with zeros to four characters, e.g. "12"
                    // becomes "0012"; codes already four or more characters long are unchanged.
                    fullRequestType4.treatment[i].diagnosis = Functions.NotDBNullString(drTreatment["DiagnosisCode"]).PadLeft(4, '0');
                    // A non-empty AlternateTreatmentCode takes precedence over TreatmentCode; if
                    // both are DBNull the treatment field stays null.
                    if (drTreatment["AlternateTreatmentCode"] != DBNull.Value
                         && drTreatment["AlternateTreatmentCode"].ToString().Length > 0)
                        fullRequestType4.treatment[i].treatment = Functions.NotDBNullString(drTreatment["AlternateTreatmentCode"]);
                    else if (drTreatment["TreatmentCode"] != DBNull.Value)
                        fullRequestType4.treatment[i].treatment = Functions.NotDBNullString(drTreatment["TreatmentCode"]);
                    // Only a Referral value that parses to 1 sets the flag, together with
                    // referralSpecified, which the XML serializer needs before it emits the
                    // optional bool; int.Parse throws for a non-numeric value.
                    if (drTreatment["Referral"] != DBNull.Value && int.Parse(drTreatment["Referral"].ToString()) == 1)
                    {
                        fullRequestType4.treatment[i].referralSpecified = true;
                        fullRequestType4.treatment[i].referral = true;
                    }
                    // DBNull becomes "NA", but an empty string is sent as is, unlike Position
                    // below, where empty also becomes "NA".
                    if (drTreatment["Tooth"] != DBNull.Value)
                        fullRequestType4.treatment[i].tooth = Functions.NotDBNullString(drTreatment["Tooth"]);
                    else
                        fullRequestType4.treatment[i].tooth = "NA";
                    if (drTreatment["Position"] != DBNull.Value && drTreatment["Position"].ToString().Length > 0)
                        fullRequestType4.treatment[i].position = Functions.NotDBNullString(drTreatment["Position"]);
                    else
                        fullRequestType4.treatment[i].position = "NA";
                    // Math.Round with no mode rounds halves to even, so 12.5 is sent as "12" and
                    // 13.5 as "14".
                    fullRequestType4.treatment[i].price = Math.Round(Functions.NotDBNullDecimal(drTreatment["Price"])).ToString();
                }

                // Check if the patient is out of the DSA subscription period then do something.
                DataSet externaleContracts = GetDentalCareContractByPatientID_V5(int.Parse(drClaimMessage["PatientActor_ID"].ToString()), DentalCareContractCreationType.FK);
                bool isClaimDateOutOfPeriod = fullRequestType4.date > DateTime.MinValue &&
                    externaleContracts.Tables[0].Rows.Count > 0 && fullRequestType4.date < (DateTime)externaleContracts.Tables[0].Rows[0]["StartDate"];
                foreach (DataRow dr in ds.Tables["SEClaimMessageTreatments"].Rows)
                {
                    // If the patient has DSA contract and the treatment is not vertical subscription and this is not a preassessment,
                    // then send the temporarilydisregardsubscription=true 
                    if (externaleContracts.Tables[0].Rows.Count > 0 && dr["Fordeling"].ToString() == "N" && !isClaimDateOutOfPeriod)
                    {
                        fullRequestType4.temporarilydisregardsubscription = true;
                        fullRequestType4.temporarilydisregardsubscriptionSpecified = true;
                        break;
                    }
                }

                // A null answer or an ErrorResponseType becomes oex and is thrown after the try,
                // outside the catch's mapping.
                commonResponse = service.FKTVValidateClaimv4(fullRequestType4);
                //verify that there is a response, otherwise exit
                if (commonResponse == null)
                {
                    oex = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (commonResponse.GetType() == typeof(ErrorResponseType))
                {
                    oex = GetOpusException_V5((ErrorResponseType)commonResponse, true);
                }
            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }
            //throw if we got an error response
            if (oex != null)
            {
                throw oex;
            }

            // process results
            try
            {
                //test if we got anything to handle
                if (commonResponse.GetType() == typeof(ValidateClaimResponseType))
                {
                    ValidateClaimResponseType response = (ValidateClaimResponseType)commonResponse;
                    DataView dvi = new DataView(ds.Tables["SeClaimMessageTreatments"]);
                    // Change ClaimmessageSent to true in table SeClaimMessage and ClaimMessage ID if received ok
                    DataRow drClaimMessage = ds.Tables["SeClaimMessage"].Rows[0];
                    // ValidatedDate uses local server time; PatientID and RequestID take the
                    // identity and request id that were actually sent.
                    drClaimMessage["Validated"] = true;
                    drClaimMessage["ValidatedDate"] = DateTime.Now;
                    drClaimMessage["PatientID"] = fullRequestType4.Item;
                    drClaimMessage["RequestID"] = fullRequestType4.requestid;
                    //expand claimmessage to include results.

                    for (int i = 0; i < ds.Tables["SeClaimMessageTreatments"].Rows.Count; i++)
                    {
                        // Every treatment first becomes "A" with an empty comment, so any
                        // treatment without an item result in the response stays "A".
                        ds.Tables["SeClaimMessageTreatments"].Rows[i]["ValidationResult"] = "A";
                        ds.Tables["SeClaimMessageTreatments"].Rows[i]["ValidationResultComment"] = "";
                    }
                    if (response.itemresult != null)
                    {
                        for (int i = 0; i < response.itemresult.Length; i++)
                        {
                            // The DataView filter selects by ItemID, and only the first matching
                            // row receives the status, stored as the enum name, e.g. D becomes
                            // "D".
                            dvi.RowFilter = "ItemID = " + response.itemresult[i].itemid;
                            if (dvi.Count > 0)
                            {
                                dvi[0]["ValidationResult"] = response.itemresult[i].status.ToString();
                                if (response.itemresult[i].reimbursementcomment != null)
                                    dvi[0]["ValidationResultComment"] = dvi[0]["ValidationResultComment"]?.ToString() + response.itemresult[i].reimbursementcomment.ToString();
                            }
                        }
                    }

                    if (response.commentary != null)
                    {
                        for (int i = 0; i < response.commentary.Length; i++)
                        {
                            int id = Convert.ToInt32(response.commentary[i].id);
                            string code = response.commentary[i].code;
                            string commentary = response.commentary[i].commentary;
                        }
                    }

                    return response;
                }
                else
                {
                    return null;
                }
            }//end try
            catch (Exception ex)
            {
                throw ex;
            }//end catch
        }

        /// <summary>
        /// Checks a patient's eligibility and returns a DSSeTVR2008 with one SeFKPatientActor row.
        /// If the last check is less than 24 hours old and override24 is false, it instead returns
        /// the stored data from GetSeFKPatientByActorID_V3 without calling the service. After a
        /// live call, the row is filled from the response, the patient's dental care contract is
        /// updated or deleted, and the row is saved through UpdateSeFkPatientActor_V3.
        /// </summary>
        public DataSet TandenCheckPatient_V5(string strUserSSN, int businessID, int patientActorID, string patientIdentity, ItemChoiceType identityType, string orgNo, bool override24)
        {
            DSSeTVR2008 dsReturn = new DSSeTVR2008();

            TandenService service = null;
            CheckPatientRequestType request = null;
            CheckPatientResponseType response = null;
            ResponseType commonResponse = null;
            OpusException oex = null;
            DataSet externalContracts = null;

            // if organizationnumber, userid, projectid is empty return an empty dataset
            if (VerifyData_V5(orgNo, strUserSSN, "00000000", "190001010000") == false)
            {
                return dsReturn; //=emptyDataSet
            }

            try
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;

                service = new TandenService(UrlEndpoint, WSDefaultTimeout);
                request = new CheckPatientRequestType();

                service.ClientCertificates.Add(GetTandenCertificate_V5(businessID));

                // Fetched before the call so it is available when deciding whether existing
                // contracts must be deleted after the response.
                externalContracts = fetcher.GetExternalClinicContractsByPatientID(patientActorID);

                request.ItemElementName = identityType;
                request.Item = patientIdentity;
                request.organizationnumber = orgNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");

                request.productname = this._productname;

                request.requestid = Guid.NewGuid().ToString();
                request.userid = strUserSSN.Replace("-", "");
                request.vendorname = this._vendorname;
                request.versionnumber = this._productVersion;

                request.shsinvokedinterface = RequestTypeShsinvokedinterface.CheckPatientv5.ToString();


                // For example, a last check 30 hours ago triggers a service call, while one 10
                // hours ago returns stored data unless override24 is true.
                if (fetcher.GetCheckPatientDate_V3(patientActorID) < DateTime.Now.AddHours(-24) ||
                    override24)
                {
                    commonResponse = service.FKTVCheckPatientv5(request);
                }
                else
                {
                    return fetcher.GetSeFKPatientByActorID_V3(patientActorID);
                }

                //verify that there is a response, otherwiseexit
                if (commonResponse == null)
                {
                    oex = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (commonResponse.GetType() == typeof(ErrorResponseType))
                {
                    oex = GetOpusException_V5((ErrorResponseType)commonResponse, true);
                }
            }//close try
            catch (Exception ex)
            {
                // Mirrors GetOpusException, with one exception: a SoapException whose first error
                // code is 221 does not throw. It is replaced by an empty patient response dated
                // today, and processing goes on to the mapping below.
                if (ex.GetType() == typeof(System.Net.WebException))
                {
                    throw new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (System.Net.WebException)ex);
                }
                else if (ex.GetType() == typeof(SoapException))
                {
                    if (GetFirstErrorMessageCode_V5((SoapException)ex) == 221)
                    {
                        // if patient is not found, it's a non erroneous response from webservice
                        commonResponse = GetEmptyPatientResponseType_V5(DateTime.Today, orgNo);
                    }
                    else
                    {
                        throw GetOpusException_V5((SoapException)ex, true);
                    }
                }
                else if (ex.GetType() == typeof(OpusException))
                {
                    throw (OpusException)ex;
                }
                else
                {
                    throw new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }
            }//close catch
            if (oex != null)
            {
                throw oex;
            }

            // transfer the values to the DataSet
            try
            {
                // Casting rather than a type check: any other non-null ResponseType throws
                // InvalidCastException here.
                response = (CheckPatientResponseType)commonResponse;

                if (response != null)
                {
                    DSSeTVR2008.SeFKPatientActorRow seTVRPatientActorRow = (DSSeTVR2008.SeFKPatientActorRow)dsReturn.SeFKPatientActor.NewRow();

                    seTVRPatientActorRow.PatientActorID = patientActorID;
                    seTVRPatientActorRow.RecordMessageStartTreatment = 0;
                    seTVRPatientActorRow.RecordMessageHighCost = 0;

                    // The eligibility and high-cost fields are read without null checks, so a
                    // response without highcostdetails throws before the row is added.
                    seTVRPatientActorRow.EligibilityStatus = response.eligble;

                    seTVRPatientActorRow.HighCostAmount = response.highcostdetails.amount;
                    seTVRPatientActorRow.HighCostEndDate = response.highcostdetails.enddate;
                    seTVRPatientActorRow.HighCostStartDate = response.highcostdetails.startdate;
                    seTVRPatientActorRow.LastCheckedDate = DateTime.Now;


                    DateTime dateLastTreatment = response.highcostdetails.lasttreatmentdate;
                    seTVRPatientActorRow.LastTreatmentDate = response.highcostdetails.lasttreatmentdate;
                    // The request id is compared with Guid.Empty in its default string form; only
                    // that exact value marks the patient as not registered.
                    if (response.requestid == Guid.Empty.ToString())
                    {
                        seTVRPatientActorRow.FKRegistered = false;
                    }
                    else
                    {
                        seTVRPatientActorRow.FKRegistered = true;
                    }

                    seTVRPatientActorRow.Amount1 = 0; //COA[0]
                    seTVRPatientActorRow.Amount2 = 0; //COA[1]

                    // Defaults cover 1 July of the current year to 30 June of the next, with zero
                    // amounts and both slots marked used; atb entries below overwrite them.
                    seTVRPatientActorRow.StartDate1 = new DateTime(DateTime.Today.Year, 7, 1);
                    seTVRPatientActorRow.StartDate2 = new DateTime(DateTime.Today.Year, 7, 1);
                    seTVRPatientActorRow.EndDate1 = new DateTime(DateTime.Today.Year + 1, 6, 30);
                    seTVRPatientActorRow.EndDate2 = new DateTime(DateTime.Today.Year + 1, 6, 30);

                    seTVRPatientActorRow.Used1 = true;
                    seTVRPatientActorRow.Used2 = true;

                    if (response.atb != null)
                    {
                        var coas = response.atb;
                        // With two or more entries only the first two are used. Slot 1 receives
                        // whichever has the earlier start date (entry 0 on a tie), and slot 2 the
                        // other. For example, if entry 0 starts later than entry 1, entry 1 fills
                        // slot 1.
                        if (coas.Length > 1)
                        {
                            #region Handles 2 ATBAs, check to see which is latest added.

                            DateTime firstStartDate = coas[0].startdate;
                            DateTime secondStartDate = coas[1].startdate;

                            int newestIndex;
                            int olderIndex;

                            if (firstStartDate > secondStartDate)
                            {
                                newestIndex = 1;
                                olderIndex = 0;
                            }
                            else
                            {
                                newestIndex = 0;
                                olderIndex = 1;
                            }

                            if (coas[newestIndex].amount.Length > 0)
                            {
                                // An empty amount string keeps the default 0; Convert.ToDecimal
                                // parses with the current culture and throws on non-numeric text.
                                seTVRPatientActorRow.Amount1 = Convert.ToDecimal(coas[newestIndex].amount);
                            }
                            seTVRPatientActorRow.EndDate1 = coas[newestIndex].enddate;
                            seTVRPatientActorRow.StartDate1 = coas[newestIndex].startdate;
                            seTVRPatientActorRow.Used1 = coas[newestIndex].used;

                            if (coas[olderIndex].amount.Length > 0)
                            {
                                seTVRPatientActorRow.Amount2 = Convert.ToDecimal(coas[olderIndex].amount);
                            }
                            seTVRPatientActorRow.EndDate2 = coas[olderIndex].enddate;
                            seTVRPatientActorRow.StartDate2 = coas[olderIndex].startdate;
                            seTVRPatientActorRow.Used2 = coas[olderIndex].used;

                            #endregion
                        }
                        else if (coas.Length == 1)
                        {
                            // A single entry fills slot 1 only, so slot 2 keeps its defaults.
                            if (coas[0].amount.Length > 0)
                            {
                                seTVRPatientActorRow.Amount1 = Convert.ToDecimal(coas[0].amount);
                            }
                            seTVRPatientActorRow.EndDate1 = coas[0].enddate;
                            seTVRPatientActorRow.StartDate1 = coas[0].startdate;
                            seTVRPatientActorRow.Used1 = coas[0].used;
                        }
                    }

                    //stb if needed
                    if (response.stbamountavailable != null)
                    {
                        seTVRPatientActorRow.StbAmountAvailable = Convert.ToDecimal(response.stbamountavailable);
                    }

                    TandenModifier modifier = new TandenModifier();
                    modifier.LoginInfo = this.LoginInfo;

                    // pre-assessment
                    if (response.preassessmentstb != null)
                    {
                        seTVRPatientActorRow.StbValidFrom = response.preassessmentstb.validfrom;
                        seTVRPatientActorRow.StbValidTo = response.preassessmentstb.validto;
                        seTVRPatientActorRow.PatientStbId = response.preassessmentstb.pastbid;
                    }

                    // Commentaries added to text block
                    if (response.commentary != null
                        && response.commentary.Length > 0)
                    {
                        // Each commentary is appended followed by a newline; with none, the column
                        // is set to null instead of an empty string.
                        seTVRPatientActorRow.FKCommentary = string.Empty;
                        for (int i = 0; i < response.commentary.Length; i++)
                        {
                            seTVRPatientActorRow.FKCommentary += response.commentary[i].commentary + Environment.NewLine;
                        }//end for
                    }//end if we have commentaries
                    else
                    {
                        seTVRPatientActorRow.FKCommentary = null;
                    }
                    dsReturn.SeFKPatientActor.Rows.Add(seTVRPatientActorRow);



                    // Update the subscription if the patient response is not null.
                    if (response.subscription != null)
                    {
                        UpdateDentalCareContractInfo_V5(response.subscription, patientActorID, response.organizationnumber);
                    }
                    else if (externalContracts.Tables["SeDentalcareContract"].Rows.Count > 0)
                    {
                        modifier.DeleteExternalDentalContractByPatient(patientActorID);
                    }

                    if (dsReturn.Tables.Contains("SeFkPatientActor") && dsReturn.Tables["SeFkPatientActor"].Rows.Count > 0)
                    {
                        // The saved DataSet returned by the modifier replaces dsReturn and is what
                        // the caller receives.
                        dsReturn = (DSSeTVR2008)modifier.UpdateSeFkPatientActor_V3(dsReturn);
                    }
                }
                return dsReturn;
            }//close try
            catch (Exception ex)
            {
                throw ex;
            }//close catch
        }

        /// <summary>
        /// Validates the claim and then saves it with the journal record, passing the DataSet that
        /// validation updated through ref. stbAmount is not passed, so the save uses its default of
        /// 0. An empty claim table returns ds unchanged, and exceptions are mapped through
        /// GetOpusException, which passes OpusException instances through unchanged.
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest_V5(string strUserSSN, int businessID,
            string organizationNo, DataSet ds, string country, string displayedPersonalNo, string euCertificate,
            string passportNo, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID,
            string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount,
            FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            try
            {
                //Verify that there are claims to send.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                {
                    return ds;
                }

                ValidateClaimResponseType response4 =
                    TandenValidateClaimRequest_V5(strUserSSN, businessID, organizationNo, ref ds, country, displayedPersonalNo, euCertificate, passportNo, claimMode);


                return SaveClaimRequest_V5(ds, response4, employeeLicenseID, businessLicenseID,
                            customerID, customerTVRID, recordTextPatient, recordTextTVR, userID,
                            claimAmount, atbAmount, preassessment);
            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }
        }

        /// <summary>
        /// Resolves the patient's identity string and identity type from the given documents,
        /// starting from socialsecuritynumber, then delegates to the overload that performs the
        /// check.
        /// </summary>
        public DataSet TandenCheckPatient_V5(string strUserSSN, int businessID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCetrificate, string passportNumber, bool override24)
        {
            ItemChoiceType identityType = ItemChoiceType.socialsecuritynumber;
            string patientIdentity = GetPatientIdentity_V5(patientActorID, ref identityType, country, displayedPersonalNo, euCetrificate, passportNumber);
            return TandenCheckPatient_V5(strUserSSN, businessID, patientActorID, patientIdentity, identityType, orgNo, override24);
        }
    }//end class
} //end namespace
