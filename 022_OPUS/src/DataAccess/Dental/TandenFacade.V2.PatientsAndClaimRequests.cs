/*
 * Sends patient registration, claim validation and claim submission requests to the Tanden web
 * service, and stores the outcomes in the claim data set and in the database. Each service call
 * builds its request from the SEClaimMessage row and its SEClaimMessageTreatments rows, attaches
 * the business's client certificate, and turns network, SOAP and error responses into
 * OpusException. Validation marks the claim as validated and writes per-item statuses back into
 * the treatment rows. The save methods then persist the data set inside one SQL transaction, and
 * the longer overload also creates a journal record. Submission first checks the journal and
 * clinic, then records the receipt and saves.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Net;
using System.Web.Services.Protocols;
using System.Security.Cryptography.X509Certificates;
using OPUS.Main;
using OPUS.General;
using OPUS.DataAccess.Dental.TandenV2;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Registers a patient through the service and returns a data set with a ReceiptResponse
        /// table. A receipt response adds one row holding RequestID and OrganizationNumber. If
        /// VerifyData_V2 rejects the input, the returned data set has no tables at all, so callers
        /// must check that the table exists before reading it.
        /// </summary>
        public virtual DataSet TandenRegisterPatient_V2(int businessID, string strUserSSN, string orgNo,
            string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo,
           string euCertificate, string passportNo)
        {
            DataSet receipt = new DataSet();
            OpusException myExpTanden = null;

            ReceiptType resultOk = null;
            ResponseType resultReg = null;

            // A failed check returns before any certificate, request or table is built, so nothing
            // is sent to the service.
            if (!VerifyData_V2(orgNo, strUserSSN, "33399699", "193801033907"))
            {
                return receipt;
            }
      
            try
            {
                // itemType is passed by reference and GetPatientIdentity_V2 may change it. This
                // request only uses the returned string, which it places in foreignidentitynumber.
                ItemChoiceType1 itemType = ItemChoiceType1.foreignidentitynumber;
                string patientIdentity = GetPatientIdentity_V2(actorID, ref itemType, country, displayedPersonalNo, euCertificate, passportNo);

                TandenService ts = new TandenService(UrlEndpoint, WSDefaultTimeout);
                ts.ClientCertificates.Add(GetTandenCertificate_V2(businessID));

                RegisterPatientRequestType req = new RegisterPatientRequestType();
                // The table and its columns are created before the call. A response that is not a
                // receipt therefore still yields the table, but with no rows.
                receipt.Tables.Add(new DataTable("ReceiptResponse"));
                receipt.Tables["ReceiptResponse"].Columns.Add("RequestID", typeof(Guid));
                receipt.Tables["ReceiptResponse"].Columns.Add("OrganizationNumber", typeof(string));

                // Every call gets a new GUID, so two registrations of the same patient are two
                // separate requests.
                req.requestid = System.Guid.NewGuid().ToString();
                req.surname = surname;
                req.name = name;
                req.birthdate = birthdate;
                req.country = country;
                req.foreignidentitynumber = patientIdentity;
                // Dashes and then spaces are stripped, so "556 123-4567" becomes "5561234567".
                req.organizationnumber = orgNo.Replace("-", "");
                req.organizationnumber = req.organizationnumber.Replace(" ", "");
                req.shsinvokedinterface = RequestTypeShsinvokedinterface.RegisterPatient;
                req.shsinvokedinterfaceSpecified = true;
                // Only dashes are removed from the user id; spaces are left as they are.
                req.userid = strUserSSN.Replace("-", "");
                req.vendorname = _vendorname;
                req.productname = _productname;
                req.versionnumber = _productVersion;

                resultReg = ts.FKTVRegisterPatient(req);
                // An ErrorResponseType is turned into an exception and stored here instead of
                // thrown. It is thrown only after the catch block, so it reaches the caller as
                // built and is not remapped.
                if (resultReg.GetType() == typeof(ErrorResponseType))
                {
                    myExpTanden = GetOpusException_V2((ErrorResponseType)resultReg, true);
                }
            }
            catch (Exception tandenExp)
            {
                // The branches compare exact runtime types. A subclass of WebException,
                // SoapException or OpusException falls through to the last branch and is wrapped
                // as ServerGeneral with its message.
                OpusException myExp = null;
                if (tandenExp.GetType() == typeof(WebException))
                {
                    myExp = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)tandenExp);
                }
                else if (tandenExp.GetType() == typeof(SoapException))
                {
                    myExp = GetOpusException_V2((SoapException)tandenExp, true);
                }
                else if (tandenExp.GetType() == typeof(OpusException))
                {
                    myExp = (OpusException)tandenExp;
                }
                else
                {
                    myExp = new OpusException(tandenExp.Message, OpusExceptionType.ServerGeneral, tandenExp);
                }

                throw myExp;
            }

            // This is the deferred service error from the try block.
            if (myExpTanden != null)
                throw myExpTanden;

            try
            {
                DataRow r;
                // A response that is neither an error nor a receipt leaves the table empty, and
                // the data set is still returned.
                if (resultReg.GetType() == typeof(ReceiptType))
                {
                    resultOk = (ReceiptType)resultReg;
                    r = receipt.Tables["ReceiptResponse"].NewRow();
                    // The receipt's requestid is parsed as a Guid. A string that is not a GUID
                    // throws FormatException, which the catch below rethrows.
                    r["RequestID"] = new Guid(resultOk.requestid);
                    r["OrganizationNumber"] = resultOk.organizationnumber;
                    receipt.Tables["ReceiptResponse"].Rows.Add(r);
                }

                return receipt;
            }
            catch (Exception tandenExp)
            {
                throw tandenExp;
            }
        }

        //Validate REQUEST 
        public ValidateClaimResponse2Type TandenValidateClaimRequest_V2(string strUserSSN, int businessID, string organizationNo, ref DataSet ds,
             string country, string displayedPersonalNo, string euCertificate, string passportNo, FKClaimMode claimMode)
        {
            // Builds a FullClaimRequestType from the first SEClaimMessage row and every
            // SEClaimMessageTreatments row, then sends ValidateClaimv2. On success it writes the
            // results into ds, which is passed by reference so the caller keeps those changes. The
            // method returns an empty response object when VerifyData_V2 fails. It returns null
            // when there are no claim rows or when the service returns an unexpected type.
            FullClaimRequestType validateReq = new FullClaimRequestType();

            OpusException myExpTanden = null;
            ResponseType valResult = null;

            // This empty object is different from the null returned below for an empty claim
            // table.
            if (!VerifyData_V2(organizationNo, strUserSSN, "33399699", "193801033907"))
            {
                return new ValidateClaimResponse2Type();
            }

            try
            {
                // A missing SEClaimMessage table causes a NullReferenceException here, which the
                // catch wraps as a ServerGeneral OpusException.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                {
                    return null;
                }

                ATBUsageType atbusage = new ATBUsageType();
                ItemChoiceType2 itemType = ItemChoiceType2.socialsecuritynumber;
                TandenService ts = new TandenService(UrlEndpoint, WSDefaultTimeout);
                ts.ClientCertificates.Add(GetTandenCertificate_V2(businessID));

                DataRow parentRow = null;
                DataRow childRow = null;
                string patientIdentity = "";
                parentRow = ds.Tables["SEClaimMessage"].Rows[0];

                patientIdentity = GetPatientIdentity_V2((int)parentRow["PatientActor_ID"], ref itemType, country, displayedPersonalNo, euCertificate, passportNo);

                // A stored RequestID is reused, so repeated validation and the later submission
                // share one id. Otherwise a new GUID is created and written back into the row as a
                // Guid, so the next call finds it.
                if (parentRow["RequestID"] != DBNull.Value)
                {
                    validateReq.requestid = parentRow["RequestID"].ToString();
                }
                else
                {
                    validateReq.requestid = System.Guid.NewGuid().ToString();
                    parentRow["RequestID"] = new Guid(validateReq.requestid);
                }

                // externalid always mirrors requestid.
                validateReq.externalid = validateReq.requestid;
                validateReq.productname = _productname;
                validateReq.versionnumber = _productVersion;
                validateReq.organizationnumber = organizationNo.Replace("-", "");
                validateReq.organizationnumber = validateReq.organizationnumber.Replace(" ", "");
                validateReq.clinicid = Functions.NotDBNullInt(parentRow["ClinicID"]).ToString();
                validateReq.vendorname = _vendorname;
                validateReq.userid = strUserSSN.Replace("-", "");
                validateReq.dentistid = Functions.NotDBNullString(parentRow["ProviderSocialInsuranceNo"]).Replace("-", "");
                validateReq.highcostreset = Functions.NotDBNullBool(parentRow["HighCostResetFlag"]);
                validateReq.shsinvokedinterface = RequestTypeShsinvokedinterface.ValidateClaimv2;
                validateReq.ItemElementName = itemType;
                validateReq.Item = patientIdentity;

                // The late-sending reason is sent only when the column holds non-empty text.
                if (Functions.NotDBNullString(parentRow["LateReason"]) != "")
                {
                    validateReq.latesendingreason = parentRow["LateReason"].ToString();
                }
                // A ClaimID of "0" is treated like a missing one, and no claimid is sent.
                if (parentRow["ClaimID"] != DBNull.Value && parentRow["ClaimID"].ToString() != "0")
                {
                    validateReq.claimid = Functions.NotDBNullString(parentRow["ClaimID"]).ToString();
                }

                validateReq.shsinvokedinterfaceSpecified = true;

                if (ds.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
                {
                    // The request date comes from the first treatment row: TreatmentDate in
                    // RegularValidateSubmit mode, and PlannedTreatmentDate in any other mode. A
                    // DBNull value fails the cast and ends up as an OpusException. With no
                    // treatment rows the date is not set.
                    if (claimMode == FKClaimMode.RegularValidateSubmit)
                    {
                        validateReq.date = (DateTime)ds.Tables["SEClaimMessageTreatments"].Rows[0]["TreatmentDate"];
                    }
                    else
                    {
                        validateReq.date = (DateTime)ds.Tables["SEClaimMessageTreatments"].Rows[0]["PlannedTreatmentDate"];
                    }
                }

                // The DBNull test runs first, so the (int) cast never sees DBNull. A count of 0
                // leaves atbusage unset, so no ATB block is sent.
                if (parentRow["ATBUsageCount"] != DBNull.Value && (int)parentRow["ATBUsageCount"] != 0)
                {
                    atbusage.atbusagecount = Functions.NotDBNullString(parentRow["ATBUsageCount"]);
                    atbusage.teethcount = Functions.NotDBNullInt(parentRow["TeethCount"]).ToString();
                    atbusage.untreatedteethcount = Functions.NotDBNullInt(parentRow["UntreatedTeethCount"]).ToString();
                    validateReq.atbusage = atbusage;
                }

                // One entry is built for each row of the whole treatment table, not only for the
                // child rows of parentRow.
                validateReq.treatment = new FullClaimRequestTypeTreatment[ds.Tables["SEClaimMessageTreatments"].Rows.Count];
                for (int i = 0; i < ds.Tables["SEClaimMessageTreatments"].Rows.Count; i++)
                {
                    childRow = ds.Tables["SEClaimMessageTreatments"].Rows[i];
                    validateReq.treatment[i] = new FullClaimRequestTypeTreatment();
                    validateReq.treatment[i].itemid = Functions.NotDBNullInt(childRow["ItemID"]).ToString();
                    // The diagnosis is left-padded with zeros to four characters, so "21" becomes
                    // "0021". Longer codes are left unchanged.
                    validateReq.treatment[i].diagnosis = Functions.NotDBNullString(childRow["DiagnosisCode"]).PadLeft(4, '0');
                    validateReq.treatment[i].treatment = Functions.NotDBNullString(childRow["TreatmentCode"]);

                    // alternatetreatment is set only for non-empty codes and otherwise stays
                    // unset.
                    if (childRow["AlternateTreatmentCode"] != DBNull.Value
                        && childRow["AlternateTreatmentCode"].ToString().Length > 0)
                    {
                        validateReq.treatment[i].alternatetreatment = Functions.NotDBNullString(childRow["AlternateTreatmentCode"]);
                    }

                    // A DBNull tooth is sent as "NA". An empty string is still passed through as
                    // empty.
                    if (childRow["Tooth"] != DBNull.Value)
                    {
                        validateReq.treatment[i].tooth = Functions.NotDBNullString(childRow["Tooth"]);
                    }
                    else
                    {
                        validateReq.treatment[i].tooth = "NA";
                    }

                    // position becomes "NA" both for DBNull and for an empty string.
                    if (childRow["Position"] != DBNull.Value)
                    {
                        if (childRow["Position"].ToString().Length > 0)
                        {
                            validateReq.treatment[i].position = Functions.NotDBNullString(childRow["Position"]);
                        }
                        else
                        {
                            validateReq.treatment[i].position = "NA";
                        }
                    }
                    else
                    {
                        validateReq.treatment[i].position = "NA";
                    }

                    // Math.Round on a decimal rounds halves to even, so 12.5 is sent as "12" and
                    // 13.5 as "14". The rounded value has no decimal part in its text.
                    validateReq.treatment[i].price = Math.Round(Functions.NotDBNullDecimal(childRow["Price"])).ToString();
                }

                valResult = ts.FKTVValidateClaimv2(validateReq);

                // A null response is turned into a WebService OpusException and is thrown after
                // the catch.
                if (valResult == null)
                {
                    myExpTanden = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (valResult.GetType() == typeof(ErrorResponseType))
                {
                    myExpTanden = GetOpusException_V2((ErrorResponseType)valResult, true);
                }
            }
            catch (Exception tandenExp)
            {
                // This uses the same exact-type mapping as in TandenRegisterPatient_V2.
                // OpusExceptions thrown in the try block, such as those from the helpers, pass
                // through unchanged.
                OpusException myExp = null;
                if (tandenExp.GetType() == typeof(WebException))
                {
                    myExp = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)tandenExp);
                }
                else if (tandenExp.GetType() == typeof(SoapException))
                {
                    myExp = GetOpusException_V2((SoapException)tandenExp, true);
                }
                else if (tandenExp.GetType() == typeof(OpusException))
                {
                    myExp = (OpusException)tandenExp;
                }
                else
                {
                    myExp = new OpusException(tandenExp.Message, OpusExceptionType.ServerGeneral, tandenExp);
                }

                throw myExp;
            }

            if (myExpTanden != null)
                throw myExpTanden;

            try
            {
                // On a validation response the first claim row is marked Validated, stamped with
                // the local time, and given the patient identity and request id.
                if (valResult.GetType() == typeof(ValidateClaimResponse2Type))
                {
                    ValidateClaimResponse2Type valResponse = (ValidateClaimResponse2Type)valResult;
                    DataRow parentRow = ds.Tables["SeClaimMessage"].Rows[0];
                    parentRow["Validated"] = true;
                    parentRow["ValidatedDate"] = DateTime.Now;
                    parentRow["PatientID"] = validateReq.Item;
                    parentRow["RequestID"] = validateReq.requestid;


                    // Every treatment row is first reset to "A" with an empty comment. Items that
                    // the response does not mention therefore end up as "A".
                    for (int j = 0; j < ds.Tables["SeClaimMessageTreatments"].Rows.Count; j++)
                    {
                        ds.Tables["SeClaimMessageTreatments"].Rows[j]["ValidationResult"] = "A";
                        ds.Tables["SeClaimMessageTreatments"].Rows[j]["ValidationResultComment"] = "";
                    }

                    // Statuses returned by the service then overwrite those defaults for the items
                    // they name.
                    if (valResponse.itemresult != null)
                    {
                        for (int i = 0; i < valResponse.itemresult.Length; i++)
                        {
                            DataView treatmentView = new DataView(ds.Tables["SeClaimMessageTreatments"]);
                            // Only the first row whose ItemID matches is updated. Any further rows
                            // with the same ItemID keep "A".
                            treatmentView.RowFilter = "ItemID = " + valResponse.itemresult[i].itemid;
                            if (treatmentView.Count > 0)
                            {
                                // The enum's name is stored as text, so status D is stored as "D".
                                // The comment is copied only when the service sent one.
                                treatmentView[0]["ValidationResult"] = valResponse.itemresult[i].status.ToString();
                                if (valResponse.itemresult[i].reimbursementcomment != null)
                                {
                                    treatmentView[0]["ValidationResultComment"] = valResponse.itemresult[i].reimbursementcomment.ToString();
                                }
                            }
                        }
                    }

                    return (ValidateClaimResponse2Type)valResult;
                }

                // Any other response type reaches this line and gives null instead of an
                // exception.
                return null;
            }
            catch (Exception tandenExp)
            {
                throw tandenExp;
            }
        }


        //Saving in journal a fully informed claim - no Tanden interaction
        public DataSet SaveClaimRequest_V2(DataSet ds, ValidateClaimResponse2Type claimResponseType,
            int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient,
            string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment)
        {
            // Inside one transaction, updates the claim tables from the validation response and
            // then creates a journal record: a preassessment record when preassessment is true,
            // and a TVR2008 record otherwise. An empty claim table returns ds before any
            // connection is opened.
            if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
            {
                return ds;
            }

            string highCostDate = "";
            SqlTransaction sqlTransaction;
            // The connection and transaction are opened before the try block. A failure here
            // reaches the caller as the original exception, not as an OpusException.
            SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
            sqlConn.Open();
            sqlTransaction = sqlConn.BeginTransaction();

            try
            {

                // The bool result is not checked. With a null response nothing is saved to the
                // claim tables, but the journal record is still created.
                UpdateSeClaimMessageTable_V2(ref sqlConn, ref sqlTransaction, ref ds, claimResponseType);

                RecordModifier rm = new RecordModifier();
                rm.LoginInfo = LoginInfo;
                DataSet journalRecords = new DataSet();
                journalRecords.Tables.Add("Journal");
                int newJournalRecordID = 0;
                // Both record types take the SeClaimMessageID of the first claim row, so that row
                // must already hold an int id.
                if (preassessment)
                {
                    newJournalRecordID = rm.CreateSePreassessmentRecord(ref sqlConn, ref sqlTransaction, journalRecords, employeeLicenseID, businessLicenseID,
                        customerID, recordTextPatient, userID, (int)ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"]);
                }
                else
                {
                    DateTime highCostStartDate = new DateTime();
                    // A DBNull HighCostResetFlag counts as false; without the flag the default
                    // DateTime is passed as the start date.
                    if (Functions.NotDBNullBool(ds.Tables["SeClaimMessage"].Rows[0]["HighCostResetFlag"]))
                    {
                        // The start date is the first treatment's treatmentDate, reset to 00:01 on
                        // the same day; a treatment at 14:30 becomes 00:01. ToShortDateString
                        // formats the date in the current culture for the journal text.
                        highCostStartDate = (DateTime)ds.Tables["SeClaimMessageTreatments"].Rows[0]["treatmentDate"];
                        highCostStartDate = new DateTime(highCostStartDate.Year, highCostStartDate.Month, highCostStartDate.Day, 0, 1, 0);
                        highCostDate = "Ersättningsperiod påbörjad, Datum " + highCostStartDate.ToShortDateString();
                    }

                    newJournalRecordID = rm.CreateSeTVR2008Record(ref sqlConn, ref sqlTransaction, journalRecords, employeeLicenseID,
                        businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID,
                        (int)ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"], claimAmount,
                        highCostStartDate, highCostDate, 0, Functions.NotDBNullInt(ds.Tables["SEClaimMessage"].Rows[0]["ATBUsageCount"]),
                        atbAmount, Decimal.Zero, Decimal.Zero);
                }
                // A journal id of 0 rolls back the claim-table update as well. ds is still
                // returned and no exception is raised, so the caller cannot see the rollback from
                // the result.
                if (newJournalRecordID != 0)
                {
                    sqlTransaction.Commit();
                    return ds;
                }
                else
                {
                    sqlTransaction.Rollback();
                    return ds;
                }

            }
            catch (Exception tandenExp)
            {
                // The rollback runs before the mapping. This catch has no OpusException branch, so
                // an OpusException from inside is rewrapped as ServerGeneral. SOAP faults use the
                // text of their Detail element.
                sqlTransaction.Rollback();
                OpusException myExp = null;
                if (tandenExp.GetType() == typeof(WebException))
                {
                    myExp = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)tandenExp);
                }
                else if (tandenExp.GetType() == typeof(SoapException))
                {
                    SoapException soapEx = (SoapException)tandenExp;
                    myExp = new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, soapEx);
                }
                else
                {
                    myExp = new OpusException(tandenExp.Message, OpusExceptionType.ServerGeneral, tandenExp);
                }
                throw myExp;
            }
            finally
            {
                // The connection is closed on every path, including the returns after a commit or
                // rollback.
                sqlConn.Close();
            }
        }

        /// <summary>
        /// Saves only the claim-table changes from the response, with no journal record. The
        /// transaction commits even when UpdateSeClaimMessageTable_V2 saved nothing and returned
        /// false.
        /// </summary>
        public DataSet SaveClaimRequest_V2(DataSet ds, ValidateClaimResponse2Type claimResponseType)
        {
            if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
            {
                return ds;
            }

            SqlTransaction sqlTransaction;
            SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
            sqlConn.Open();
            sqlTransaction = sqlConn.BeginTransaction();

            try
            {

                UpdateSeClaimMessageTable_V2(ref sqlConn, ref sqlTransaction, ref ds, claimResponseType);
                sqlTransaction.Commit();
                return ds;
            }
            catch (Exception tandenExp)
            {
                // This uses the same rollback and exception mapping as the journal-writing
                // overload.
                sqlTransaction.Rollback();
                OpusException myExp = null;
                if (tandenExp.GetType() == typeof(WebException))
                {
                    myExp = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)tandenExp);
                }
                else if (tandenExp.GetType() == typeof(SoapException))
                {
                    SoapException soapEx = (SoapException)tandenExp;
                    myExp = new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, soapEx);
                }
                else
                {
                    myExp = new OpusException(tandenExp.Message, OpusExceptionType.ServerGeneral, tandenExp);
                }
                throw myExp;
            }
            finally
            {
                sqlConn.Close();
            }
        }

        /// <summary>
        /// Start validation - determines if a claim message is correct - sets status codes trough changes in Db, no Tanden antagning
        /// </summary>
        /// <param name="strUserSSN"></param>
        /// <param name="businessID"></param>
        /// <param name="organizationNo"></param>
        /// <param name="ds"></param>
        /// <returns></returns>
        public DataSet TandenValidateAndSaveClaimRequest_V2(string strUserSSN, int businessID, string organizationNo, DataSet ds,
             string country, string displayedPersonalNo, string euCertificate, string passportNo,
            int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient,
            string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            // Runs validation and then the journal-writing save on the same data set. An exception
            // from validation stops the method before any database work starts. A null or empty
            // validation result still goes to the save step.
            try
            {
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                {
                    return ds;
                }
                // ds is passed by reference, so the validation flags, RequestID and item statuses
                // written here are part of what SaveClaimRequest_V2 stores.
                ValidateClaimResponse2Type resultOk = TandenValidateClaimRequest_V2(strUserSSN, businessID, organizationNo, ref ds, country, displayedPersonalNo,
                    euCertificate, passportNo, claimMode);
                return SaveClaimRequest_V2(ds, resultOk, employeeLicenseID, businessLicenseID, customerID, customerTVRID,
                    recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment);
            }
            catch (Exception tandenExp)
            {
                // OpusExceptions from the two inner calls pass through unchanged. Other exact
                // types are wrapped as ServerGeneral.
                OpusException myExp = null;
                if (tandenExp.GetType() == typeof(WebException))
                {
                    myExp = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)tandenExp);
                }
                else if (tandenExp.GetType() == typeof(SoapException))
                {
                    SoapException soapEx = (SoapException)tandenExp;
                    myExp = new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, soapEx);
                }
                else if (tandenExp.GetType() == typeof(OpusException))
                {
                    myExp = (OpusException)tandenExp;
                }
                else
                {
                    myExp = new OpusException(tandenExp.Message, OpusExceptionType.ServerGeneral, tandenExp);
                }
                throw myExp;
            }
        }

        //API updates DB
        private bool UpdateSeClaimMessageTable_V2(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, ref DataSet ds, ValidateClaimResponse2Type claimResponseType)
        {
            // The first claim row is read before the null check, so a missing table or row throws
            // even when the response is null. The response's claim amount and item statuses are
            // copied into ds. The data set is then saved through TandenModifier inside the
            // caller's transaction, and ds is replaced by the data set that call returns.
            DataRow parentRow = ds.Tables["SeClaimMessage"].Rows[0];
            DataRow[] childRows = null;

            if (claimResponseType == null)
            {
                return false;
            }
            parentRow["OpusClaimAmountResult"] = claimResponseType.claimamount;
            // The flag starts true and is cleared when any item comes back with status D.
            bool updateRecessary = true;

            if (claimResponseType.itemresult != null)
            {
                for (int i = 0; i < claimResponseType.itemresult.Length; i++)
                {
                    // Select returns every row with a matching ItemID, but only the first is
                    // updated.
                    childRows = ds.Tables["SeClaimMessageTreatments"].Select("ItemID = " + claimResponseType.itemresult[i].itemid);
                    if (childRows.Length > 0)
                    {
                        childRows[0]["ValidationResult"] = claimResponseType.itemresult[i].status;
                        if (claimResponseType.itemresult[i].reimbursementcomment != null)
                        {
                            childRows[0]["ValidationResultComment"] = claimResponseType.itemresult[i].reimbursementcomment;
                        }
                        if (claimResponseType.itemresult[i].status == ClaimItemStatusType.D)
                        {
                            updateRecessary = false; //one or more treatments are denied, check user input.
                        }
                    }
                }
            }
            // The save runs when no item was denied, or when the data set has any pending changes
            // at all.
            if (updateRecessary || ds.HasChanges())
            {
                TandenModifier tm = new TandenModifier();
                tm.LoginInfo = LoginInfo;
                // The caller receives the data set returned by the save through the ref parameter.
                ds = tm.SaveSEClaimMessage_V2(ref sqlConn, ref sqlTransaction, ds);
                return true;
            }

            return false;
        }

        //Submits claim to Tanden and updates SEClaimMessage with receipt Guid - No journal entry made
        public DataSet TandenSubmitAndSaveClaimRequest_V2(string strUserSSN, int businessID, string organizationNo, int currentRow, DataSet ds,
             string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // Submits the claim in row currentRow as SubmitClaimv2 and then records the receipt in
            // that row inside a new transaction. Before the call it requires at least two journal
            // rows for the claim and checks the clinic id against other businesses. It uses
            // WSCriticalTimeout instead of WSDefaultTimeout.
            OpusException myExpTanden = null;
            ResponseType submitResult = null;
            System.Data.SqlClient.SqlTransaction sqlTransaction = null;
            System.Data.SqlClient.SqlConnection sqlConn = null;

            if (!VerifyData_V2(organizationNo, strUserSSN, "33399699", "193801033907"))
            {
                return ds;
            }

            try
            {
                // Unlike validation, submission needs at least one treatment row as well as a
                // claim row.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1 ||
                    ds.Tables["SEClaimMessageTreatments"].Rows.Count < 1)
                {
                    return ds;
                }

                // Fewer than two rows in the Journal table returned by CheckTVRRecord_V2 stops the
                // submission. The exception is thrown inside the try block, and the exact-type
                // branch rethrows it unchanged.
                if (CheckTVRRecord_V2(Functions.NotDBNullInt(ds.Tables["SEClaimMessage"].Rows[currentRow]["SEClaimMessageID"])).Tables["Journal"].Rows.Count < 2)
                {
                    throw new OpusException("TVR borttagen från patientens journal eller FK journal", OpusExceptionType.Tanden, new Exception());
                }

                ATBUsageType atbusage = new ATBUsageType();
                FullClaimRequestType submitReq = new FullClaimRequestType();
                ItemChoiceType2 itemType = ItemChoiceType2.socialsecuritynumber;
                TandenService ts = new TandenService(UrlEndpoint, WSCriticalTimeout);
                ts.ClientCertificates.Add(GetTandenCertificate_V2(businessID));

                DataRow parentRow = null;
                DataRow childRow = null;
                string patientIdentity = "";
                parentRow = ds.Tables["SEClaimMessage"].Rows[currentRow];

                patientIdentity = GetPatientIdentity_V2((int)parentRow["PatientActor_ID"], ref itemType, country, displayedPersonalNo, euCertificate, passportNo);

                // The RequestID is reused or created and stored, just as in validation, so both
                // calls carry the same id.
                if (parentRow["RequestID"] != DBNull.Value)
                {
                    submitReq.requestid = parentRow["RequestID"].ToString();
                }
                else
                {
                    submitReq.requestid = System.Guid.NewGuid().ToString();
                    parentRow["RequestID"] = new Guid(submitReq.requestid);
                }

                // Here any non-blank ClaimID is sent, including "0"; only DBNull and whitespace
                // are left out.
                if (parentRow["ClaimID"] != DBNull.Value && parentRow["ClaimID"].ToString().Trim() != "")
                {
                    submitReq.claimid = parentRow["ClaimID"].ToString();
                }

                submitReq.externalid = submitReq.requestid;
                submitReq.productname = _productname;
                submitReq.versionnumber = _productVersion;
                submitReq.organizationnumber = organizationNo.Replace("-", "");
                submitReq.organizationnumber = submitReq.organizationnumber.Replace(" ", "");
                submitReq.clinicid = Functions.NotDBNullInt(parentRow["ClinicID"]).ToString();
                submitReq.vendorname = _vendorname;
                submitReq.userid = strUserSSN.Replace("-", "");
                submitReq.dentistid = Functions.NotDBNullString(parentRow["ProviderSocialInsuranceNo"]).Replace("-", "");
                submitReq.highcostreset = Functions.NotDBNullBool(parentRow["HighCostResetFlag"]);
                submitReq.shsinvokedinterface = RequestTypeShsinvokedinterface.SubmitClaimv2; ;
                submitReq.ItemElementName = itemType;
                submitReq.Item = patientIdentity;
                submitReq.shsinvokedinterfaceSpecified = true;

                if (Functions.NotDBNullString(parentRow["LateReason"]) != "")
                {
                    submitReq.latesendingreason = parentRow["LateReason"].ToString();
                }

                // Any row in the Business table returned for this clinic id stops the submission
                // before the service is called.
                DataSet checkClinicID = CheckUniqueBusinessClinicID_V2(submitReq.clinicid, businessID);
                if (checkClinicID.Tables["Business"].Rows.Count > 0)
                {
                    throw new OpusException("Angivet klinikID (" + submitReq.clinicid + ") finns registrerat på fler än ett företag i databasen.\nKontakta support för att få hjälp!");
                }
                // The ATB block is sent only for a positive count. Each field is copied only when
                // it is not DBNull, so some fields may be left unset.
                if (Functions.NotDBNullInt(parentRow["ATBUsageCount"]) > 0)
                {
                    if (parentRow["ATBUsageCount"] != DBNull.Value)
                    {
                        atbusage.atbusagecount = parentRow["ATBUsageCount"].ToString();
                    }
                    if (parentRow["TeethCount"] != DBNull.Value)
                    {
                        atbusage.teethcount = parentRow["TeethCount"].ToString();
                    }
                    if (parentRow["UntreatedTeethCount"] != DBNull.Value)
                    {
                        atbusage.untreatedteethcount = parentRow["UntreatedTeethCount"].ToString();
                    }
                    submitReq.atbusage = atbusage;
                }

                // Only the treatments linked to this claim row through the
                // "SeClaimMessageTreatments" relation are sent. If ds has no relation with that
                // name, an exception is thrown and wrapped by the catch.
                DataRow[] childRows = parentRow.GetChildRows("SeClaimMessageTreatments");
                submitReq.treatment = new FullClaimRequestTypeTreatment[childRows.Length];
                for (int i = 0; i < childRows.Length; i++)
                {
                    childRow = childRows[i];
                    submitReq.treatment[i] = new FullClaimRequestTypeTreatment();
                    submitReq.treatment[i].itemid = Functions.NotDBNullInt(childRow["ItemID"]).ToString();
                    submitReq.treatment[i].diagnosis = Functions.NotDBNullString(childRow["DiagnosisCode"]).PadLeft(4, '0');
                    submitReq.treatment[i].treatment = Functions.NotDBNullString(childRow["TreatmentCode"]);
                    if (Functions.NotDBNullString(childRow["AlternateTreatmentCode"]) != "")
                    {
                        submitReq.treatment[i].alternatetreatment = childRow["AlternateTreatmentCode"].ToString();
                    }
                    // Unlike validation, an empty tooth or position is sent as it is, not as "NA".
                    submitReq.treatment[i].tooth = Functions.NotDBNullString(childRow["Tooth"]);
                    submitReq.treatment[i].position = Functions.NotDBNullString(childRow["Position"]);
                    submitReq.treatment[i].price = Math.Round(Functions.NotDBNullDecimal(childRow["Price"])).ToString();
                }
                // The date always comes from the first child's TreatmentDate, whatever the claim
                // mode.
                if (childRows.Length > 0)
                {
                    submitReq.date = (DateTime)childRows[0]["TreatmentDate"];
                }
                submitResult = ts.FKTVSubmitClaimv2(submitReq);

                if (submitResult == null)
                {
                    myExpTanden = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (submitResult.GetType() == typeof(ErrorResponseType))
                {
                    myExpTanden = GetOpusException_V2((ErrorResponseType)submitResult, true);
                }
            }
            catch (Exception tandenExp)
            {
                OpusException myExp = null;
                if (tandenExp.GetType() == typeof(WebException))
                {
                    myExp = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)tandenExp);
                }
                else if (tandenExp.GetType() == typeof(SoapException))
                {
                    SoapException soapEx = (SoapException)tandenExp;
                    myExp = new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, soapEx);
                }
                else if (tandenExp.GetType() == typeof(OpusException))
                {
                    myExp = (OpusException)tandenExp;
                }
                else
                {
                    myExp = new OpusException(tandenExp.Message, OpusExceptionType.ServerGeneral, tandenExp);
                }

                throw myExp;
            }

            // A service error or a null response is thrown only here, so it keeps the type it was
            // built with.
            if (myExpTanden != null)
            {
                throw myExpTanden;
            }
            try
            {
                // A response that is neither a receipt nor an error fails this cast. The exception
                // is rethrown without a rollback, because no transaction exists yet.
                ReceiptType submitResultOk = (ReceiptType)submitResult;

                // This row is the submitted claim, updated with the receipt's request id and the
                // submission flag and time.
                DataRow count = ds.Tables["SeClaimMessage"].Rows[currentRow];
                count["RequestID"] = new Guid(submitResultOk.requestid);
                count["Submitted"] = true;
                count["SubmittedDate"] = DateTime.Now;

                // A non-zero PreAssessmentClaimStatus is set to Saved once the claim is submitted.
                if (Functions.NotDBNullInt(count["PreAssessmentClaimStatus"]) != 0) //there was a preassessment
                {
                    count["PreAssessmentClaimStatus"] = PreAssessmentClaimStatusType.Saved;
                }

                // Database work starts only after the service has returned a receipt, so a
                // rollback here does not undo the submission at the service.
                sqlConn = new System.Data.SqlClient.SqlConnection(LoginInfo.ConnectionString);
                sqlConn.Open();
                sqlTransaction = sqlConn.BeginTransaction();
                // The updated row is saved using the new connection and transaction, and the
                // transaction is committed right after.
                UpdateSeClaimMessageTable_V2(ref sqlConn, ref sqlTransaction, ref ds);
                sqlTransaction.Commit();

                return ds;
            }
            catch (Exception tandenExp)
            {
                // A rollback happens only if the transaction was started before the failure.
                if (sqlTransaction != null)
                {
                    sqlTransaction.Rollback();
                }
                throw tandenExp;
            }
            finally
            {
                // The connection is closed only if it was created after the receipt was received.
                if (sqlConn != null)
                {
                    sqlConn.Close();
                }
            }
        }
    }
}
