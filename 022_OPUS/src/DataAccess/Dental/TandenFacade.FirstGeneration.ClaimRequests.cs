/*
 * Sends dental claim, patient registration and patient check requests to the Tanden web service,
 * then writes the results into DataSets and the database. Each service call builds its request
 * from DataSet rows or arguments, adds a client certificate chosen by business ID, and turns
 * WebException, SoapException and other failures into OpusException. ValidateAndSaveClaimRequest
 * runs ValidateClaimRequest first, which marks each treatment row as valid or failed. It then
 * passes the response to SaveClaimRequest, which saves the claim message and a journal record in
 * one SQL transaction. CheckPatient skips the service when the stored check is less than 24 hours
 * old, and otherwise saves a new SeFKPatientActor row.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.General;
using OPUS.Data.Dental;
using System.Net;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Security.Cryptography.X509Certificates;
using System.Xml.Serialization;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV1;
using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;


namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base 
    {
        #region FKTVCheckPatient Methods
        #endregion




        #region FKTVValidateClaim Methods
        #endregion validateClaimRequest
        


        #region FKTVSaveClaim Methods
        /// <summary>
        /// Saves a validated claim and its journal record in one transaction.
        /// UpdateSeClaimMessageTable runs first on the shared connection and transaction.
        /// RecordModifier then creates either a preassessment record or a TVR2008 record. A
        /// non-zero result commits both steps and zero rolls both back. The DataSet returned is the
        /// one UpdateSeClaimMessageTable may have swapped in through its ref parameter. With no
        /// SEClaimMessage row, no connection is opened and ds comes back unchanged.
        /// </summary>
        public DataSet SaveClaimRequest(DataSet ds, 
            ValidateClaimResponseType claimResponseType, int employeeLicenseID, int businessLicenseID,
            int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, 
            int userID, decimal claimAmount, decimal atbAmount, bool preassessment)
        {
            if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
            {
                return ds;
            }

            // Stays empty unless the high-cost reset branch fills it, and is passed to the TVR2008
            // record either way.
            string regulationPeriodSub = "";

            // The connection is opened and the transaction begun outside the try, so an open
            // failure escapes without wrapping. The connection is closed once the try ends.
            SqlConnection sqlCon = new SqlConnection(LoginInfo.ConnectionString);
            sqlCon.Open();
            SqlTransaction sqlTransaction = sqlCon.BeginTransaction();

            try
            {
                // The claim message save uses the same connection and transaction as the journal
                // record, so a rollback below undoes it too. Passing ds by ref lets a DataSet
                // returned from the save replace the caller's one.
                UpdateSeClaimMessageTable(ref sqlCon, ref sqlTransaction, ref ds, claimResponseType);

                // The modifier gets this facade's LoginInfo before use, so both share the same
                // login context.
                RecordModifier rm = new RecordModifier();
                rm.LoginInfo = this.LoginInfo;

                // Whichever record method runs below receives this DataSet with an empty "Journal"
                // table.
                DataSet journalDataSet = new DataSet();
                journalDataSet.Tables.Add("Journal");

                int result = 0;

                if (preassessment)
                {
                    // The preassessment record takes only the first message row's
                    // SeClaimMessageID. No claim amount, TVR id or high-cost data is passed.
                    result = rm.CreateSePreassessmentRecord(ref sqlCon, ref sqlTransaction, journalDataSet, employeeLicenseID, businessLicenseID, customerID, recordTextPatient, userID, (int)ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"]);
                }
                else
                {
                    // default(DateTime) is DateTime.MinValue, and it is passed to the record
                    // unchanged when the high-cost reset flag is not set.
                    DateTime highCostDate = new DateTime();

                    if (Functions.NotDBNullBool(ds.Tables["SeClaimMessage"].Rows[0]["HighCostResetFlag"]))
                    {
                        // Only the first treatment row's date is read. The direct cast needs a
                        // non-null DateTime in that row.
                        highCostDate = (DateTime)ds.Tables["SeClaimMessageTreatments"].Rows[0]["treatmentDate"];
                        // Keeps the calendar day and sets the time to 00:01, so a treatment at
                        // 14:30 becomes 00:01 on the same day.
                        highCostDate = new DateTime(highCostDate.Year, highCostDate.Month, highCostDate.Day, 0, 1, 0);
                        // ToShortDateString follows the current culture, so the date format in
                        // this text depends on the server's culture settings.
                        regulationPeriodSub = "Ersättningsperiod påbörjad, Datum " + highCostDate.ToShortDateString();
                    }

                    // A null ATBUsageCount is passed as 0.
                    result = rm.CreateSeTVR2008Record(ref sqlCon, ref sqlTransaction, journalDataSet, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, (int)ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"], claimAmount, highCostDate, regulationPeriodSub, 0, Functions.NotDBNullInt(ds.Tables["SEClaimMessage"].Rows[0]["ATBUsageCount"]), atbAmount, 0m, 0m);
                }

                // The RecordModifier result decides the outcome for both the claim message save
                // and the journal record.
                if (result != 0)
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
                // Rolls back before wrapping, so a failure in either step leaves neither the
                // message save nor the journal record in the database.
                sqlTransaction.Rollback();
                
                OpusException opusEx = null;
                
                // The exact type comparison means a subclass of WebException or SoapException
                // falls through to the generic branch.
                if (ex.GetType() == typeof(WebException))
                {
                    opusEx = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                }
                else if (ex.GetType() == typeof(SoapException))
                {
                    SoapException soapEx = (SoapException)ex;
                    // A SOAP fault is thrown at once with the fault Detail's inner text as its
                    // message, skipping the opusEx variable.
                    throw new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, (SoapException)ex);
                }
                else
                {
                    opusEx = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }

                throw opusEx;
            }
            finally
            {
                // Runs after commit, rollback or throw alike, so the connection opened above is
                // closed on every path that reaches the try.
                sqlCon.Close();
            }
        }

        /// <summary>
        /// This overload only updates the claim message and commits. It creates no journal record.
        /// </summary>
        public DataSet SaveClaimRequest(DataSet ds, ValidateClaimResponseType claimResponseType)
        {
            if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
            {
                return ds;
            }

            SqlConnection sqlCon = new SqlConnection(LoginInfo.ConnectionString);
            sqlCon.Open();
            SqlTransaction sqlTransaction = sqlCon.BeginTransaction();

            try
            {
                UpdateSeClaimMessageTable(ref sqlCon, ref sqlTransaction, ref ds, claimResponseType);
                // Commits whatever UpdateSeClaimMessageTable returns. On its false paths it has
                // only changed in-memory rows, so this commit writes nothing from it.
                sqlTransaction.Commit();
                return ds;
            }
            catch (Exception ex)
            {
                sqlTransaction.Rollback();

                OpusException opusEx = null;

                if (ex.GetType() == typeof(WebException))
                {
                    opusEx = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                }
                else if (ex.GetType() == typeof(SoapException))
                {
                    SoapException soapEx = (SoapException)ex;
                    throw new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, (SoapException)ex);
                }
                else
                {
                    opusEx = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }

                throw opusEx;
            }
            finally
            {
                sqlCon.Close();
            }
        }




        /// <summary>
        /// Copies the validation outcome into the claim DataSet and returns true only when the
        /// message was saved through the given transaction. A null response returns false. A
        /// response with a non-null failedreimbursement array, even an empty one, marks the
        /// matching treatments as failed and returns false without saving.
        /// </summary>
        private bool UpdateSeClaimMessageTable(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, ref DataSet ds, ValidateClaimResponseType claimResponseType)
        {
            // The first row is read before the null check, so an empty SeClaimMessage table throws
            // here even when claimResponseType is null.
            DataRow activeSeClaimMessage = ds.Tables["SeClaimMessage"].Rows[0];
            DataRow[] dataRowArray = null;

            if (claimResponseType == null) return false;

            // Decimal.Parse uses the current culture. A non-numeric claimamount throws
            // FormatException to the caller's catch.
            activeSeClaimMessage["OpusClaimAmountResult"] = Decimal.Parse(claimResponseType.claimamount);

            if (claimResponseType.failedreimbursement != null)
            {
                for (int i = 0; i < claimResponseType.failedreimbursement.Length; i++)
                {
                    // The filter is built from the item id, e.g. itemid "7" gives "ItemID = 7".
                    // Only the first matching row is updated, and ids with no match are ignored.
                    dataRowArray = ds.Tables["SeClaimMessageTreatments"].Select("ItemID = " + claimResponseType.failedreimbursement[i].itemid);
                    if (dataRowArray.Length != 0)
                    {
                        dataRowArray[0]["ValidationResult"] = false;
                        dataRowArray[0]["ValidationResultComment"] = claimResponseType.failedreimbursement[i].reimbursementcomment;
                    }
                }
                return false;
            }
            else
            {
                // The modifier gets the same LoginInfo and runs on the caller's connection and
                // transaction, not its own.
                TandenModifier tm = new TandenModifier();
                tm.LoginInfo = this.LoginInfo;

                // Reassigning through the ref parameter hands the caller the DataSet returned by
                // the save.
                ds = tm.SaveSEClaimMessage(ref sqlConn, ref sqlTransaction, ds);
                return true;
            }
        }
        #endregion FKTVSaveClaim Methods


        /// <summary>
        /// Builds a SubmitClaimRequestType from the first SEClaimMessage row and every treatment
        /// row, then calls FKTVValidateClaim. On a ValidateClaimResponseType it marks the message
        /// as validated and flags each treatment as valid or failed in place. It returns an empty
        /// response when VerifyData fails. It returns null when there is no message row or when the
        /// service sends any other response type.
        /// </summary>
        public ValidateClaimResponseType ValidateClaimRequest(string strUserSSN, int businessID, string organizationNo, ref DataSet ds, 
            string country, string displayedPersonalNo, string euCertificate, string passportNo, FKClaimMode claimMode)
        {
            SubmitClaimRequestType validateClaimRequest = new SubmitClaimRequestType();
            ValidateClaimResponseType validateClaimResponse = new ValidateClaimResponseType();
            OpusException opusEx = null;
            ResponseType genericResponse = null;

            // VerifyData alone decides this. On rejection a new, empty response object is
            // returned, not null, and no service call is made.
            if (!VerifyData(organizationNo, strUserSSN, "10000000", "191212121212"))
            {
                return validateClaimResponse;
            }

            try
            {
                // Returns null from inside the try, so no exception mapping applies to this case.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1) return null;

                SubmitClaimRequestTypeAtbusage atbUsage = new SubmitClaimRequestTypeAtbusage();

                ItemChoiceType1 itemChoice = ItemChoiceType1.socialsecuritynumber;

                // Each call creates its own service proxy and adds the certificate for this
                // business ID before sending.
                TandenService tandenService = new TandenService(UrlEndpoint);
                tandenService.ClientCertificates.Add(GetTandenCertificate(businessID));

                DataRow activeSeClaimMessage = null;
                DataRow activeSeClaimMessageTreatment = null;

                string personalNo = "";
                activeSeClaimMessage = ds.Tables["SEClaimMessage"].Rows[0];

                // GetPatientIdentity can change itemChoice through ref, and that value becomes
                // ItemElementName below. This tells the serializer which identity element the
                // personal number goes into.
                personalNo = GetPatientIdentity((int)activeSeClaimMessage["PatientActor_ID"], ref itemChoice, country, displayedPersonalNo, euCertificate, passportNo);

                // An existing RequestID is reused, so repeated validations of the same message
                // send the same id. A new GUID is stored back into the row as a Guid.
                if (activeSeClaimMessage["RequestID"] != System.DBNull.Value)
                {
                    validateClaimRequest.requestid = activeSeClaimMessage["RequestID"].ToString();
                }
                else
                {
                    validateClaimRequest.requestid = Guid.NewGuid().ToString();
                    activeSeClaimMessage["RequestID"] = new Guid(validateClaimRequest.requestid);
                }

                validateClaimRequest.productname = _productname;
                validateClaimRequest.versionnumber = _productVersion;
                // Hyphens and spaces are removed, e.g. "12-34 5" becomes "12345".
                validateClaimRequest.organizationnumber = organizationNo.Replace("-", "");
                validateClaimRequest.organizationnumber = validateClaimRequest.organizationnumber.Replace(" ", "");



                validateClaimRequest.clinicid = Functions.NotDBNullInt(activeSeClaimMessage["ClinicID"]).ToString();
                validateClaimRequest.vendorname = _vendorname;
                validateClaimRequest.userid = strUserSSN.Replace("-", "");
                validateClaimRequest.dentistid = Functions.NotDBNullString(activeSeClaimMessage["ProviderSocialInsuranceNo"]).Replace("-", "");
                validateClaimRequest.highcostreset = Functions.NotDBNullBool(activeSeClaimMessage["HighCostResetFlag"]);

                validateClaimRequest.shsinvokedinterface = RequestTypeShsinvokedinterface.ValidateClaim;

                validateClaimRequest.ItemElementName = itemChoice;
                validateClaimRequest.Item = personalNo;

                // claimid is set only when the column holds a non-empty value. Otherwise the
                // element is left unset.
                if (activeSeClaimMessage["ClaimID"] != DBNull.Value && Functions.NotDBNullString(activeSeClaimMessage["ClaimID"]) != "")
                {
                    validateClaimRequest.claimid = Functions.NotDBNullString(activeSeClaimMessage["ClaimID"]).ToString();
                }
                // The Specified flag must be true for XmlSerializer to emit the
                // shsinvokedinterface value.
                validateClaimRequest.shsinvokedinterfaceSpecified = true;

                // ATB usage is attached only when ATBUsageCount is non-null and not 0. The direct
                // int cast needs an int column.
                if (activeSeClaimMessage["ATBUsageCount"] != System.DBNull.Value && (int)activeSeClaimMessage["ATBUsageCount"] != 0)
                {
                    atbUsage.atbusagecount = Functions.NotDBNullString(activeSeClaimMessage["ATBUsageCount"]);
                    atbUsage.teethcount = Functions.NotDBNullInt(activeSeClaimMessage["TeethCount"]).ToString();
                    atbUsage.untreatedteethcount = Functions.NotDBNullInt(activeSeClaimMessage["UntreatedTeethCount"]).ToString();
                    validateClaimRequest.atbusage = atbUsage;
                }

                // The array has one element per treatment row, filled in row order.
                validateClaimRequest.treatment = new ClaimTypeTreatment[ds.Tables["SEClaimMessageTreatments"].Rows.Count];
                for (int i = 0; i < ds.Tables["SEClaimMessageTreatments"].Rows.Count; i++)
                {
                    activeSeClaimMessageTreatment = ds.Tables["SEClaimMessageTreatments"].Rows[i];

                    validateClaimRequest.treatment[i] = new ClaimTypeTreatment();
                    validateClaimRequest.treatment[i].itemid = Functions.NotDBNullInt(activeSeClaimMessageTreatment["ItemID"]).ToString();
                    // Pads short codes with zeros on the left, e.g. "21" becomes "0021". Codes of
                    // four or more characters pass unchanged.
                    validateClaimRequest.treatment[i].diagnosis = Functions.NotDBNullString(activeSeClaimMessageTreatment["DiagnosisCode"]).PadLeft(4, '0');
                    validateClaimRequest.treatment[i].treatment = Functions.NotDBNullString(activeSeClaimMessageTreatment["TreatmentCode"]);

                    if (activeSeClaimMessageTreatment["AlternateTreatmentCode"] != System.DBNull.Value && activeSeClaimMessageTreatment["AlternateTreatmentCode"].ToString().Length != 0)
                    {
                        validateClaimRequest.treatment[i].alternatetreatment = Functions.NotDBNullString(activeSeClaimMessageTreatment["AlternateTreatmentCode"]);
                    }

                    // A DBNull tooth becomes "NA", but an empty string is sent as it is, unlike
                    // Position below.
                    if (activeSeClaimMessageTreatment["Tooth"] != DBNull.Value)
                    {
                        validateClaimRequest.treatment[i].tooth = Functions.NotDBNullString(activeSeClaimMessageTreatment["Tooth"]);
                    }
                    else
                    {
                        validateClaimRequest.treatment[i].tooth = "NA";
                    }

                    // Position becomes "NA" when it is DBNull and also when it is an empty string.
                    if (activeSeClaimMessageTreatment["Position"] != DBNull.Value)
                    {
                        if (activeSeClaimMessageTreatment["Position"].ToString().Length != 0)
                        {
                            validateClaimRequest.treatment[i].position = Functions.NotDBNullString(activeSeClaimMessageTreatment["Position"]);
                        }
                        else
                        {
                            validateClaimRequest.treatment[i].position = "NA";
                        }
                    }
                    else
                    {
                        validateClaimRequest.treatment[i].position = "NA";
                    }


                    // Only RegularValidateSubmit sends the actual TreatmentDate. Every other mode
                    // sends PlannedTreatmentDate, and both casts need a non-null DateTime.
                    if (claimMode == FKClaimMode.RegularValidateSubmit)
                    {
                        validateClaimRequest.treatment[i].date = (DateTime)activeSeClaimMessageTreatment["TreatmentDate"];
                    }
                    else
                    {
                        validateClaimRequest.treatment[i].date = (DateTime)activeSeClaimMessageTreatment["PlannedTreatmentDate"];
                    }
                    // Math.Round on a decimal rounds halves to even, so 100.50 is sent as "100",
                    // 101.50 as "102" and 99.4 as "99".
                    validateClaimRequest.treatment[i].price = Math.Round(Functions.NotDBNullDecimal(activeSeClaimMessageTreatment["Price"])).ToString();
                }

                genericResponse = tandenService.FKTVValidateClaim(validateClaimRequest);

                // Errors found here are stored, not thrown, and are raised after the catch block
                // below.
                if (genericResponse == null)
                {
                    opusEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (genericResponse.GetType() == typeof(ErrorResponseType))
                {
                    opusEx = GetOpusException((ErrorResponseType)genericResponse,true);
                }

            }// try 
            catch (Exception ex)
            {
                // Maps the failure by its exact type. An OpusException raised inside the try is
                // rethrown unchanged, and anything unrecognised is wrapped with its own message.
                OpusException opusEx1 = null;
                //Hantera "404 Not Found".
                if (ex.GetType() == typeof(WebException))
                {
                    opusEx1 = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                }
                else if (ex.GetType() == typeof(SoapException))
                {
                    opusEx1 = GetOpusException((SoapException)ex, true);
                }
                else if (ex.GetType() == typeof(OpusException))
                {
                    opusEx1 = (OpusException)ex;
                }

                else
                {
                    opusEx1 = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }

                throw opusEx1;
            }//catch

            //Generate OpusException for last resort to throw.
            if (opusEx != null) throw opusEx;

            // Reached only when the service returned a non-error, non-null response.
            try
            {
                if (genericResponse.GetType() == typeof(ValidateClaimResponseType))
                {
                    ValidateClaimResponseType validateClaimResponseType = (ValidateClaimResponseType)genericResponse;

                    System.Data.DataView seClaimMessageTreatmentDataView = new DataView(ds.Tables["SeClaimMessageTreatments"]);

                    DataRow activeSeClaimMessage = ds.Tables["SeClaimMessage"].Rows[0];


                    // ValidatedDate uses local server time.
                    activeSeClaimMessage["Validated"] = true;
                    activeSeClaimMessage["ValidatedDate"] = System.DateTime.Now;
                    // Stores the identity actually sent and the request id used, so the row
                    // matches the request.
                    activeSeClaimMessage["PatientID"] = validateClaimRequest.Item;
                    activeSeClaimMessage["RequestID"] = validateClaimRequest.requestid;

                    // Every treatment is reset to valid first, which clears results from an
                    // earlier validation. Only the failed items listed below are then flipped
                    // back.
                    for (int i = 0; i < ds.Tables["SeClaimMessageTreatments"].Rows.Count; i++)
                    {
                        ds.Tables["SeClaimMessageTreatments"].Rows[i]["ValidationResult"] = true;
                        ds.Tables["SeClaimMessageTreatments"].Rows[i]["ValidationResultComment"] = "";
                    }

                    if (validateClaimResponseType.failedreimbursement != null)
                    {
                        for (int i = 0; i < validateClaimResponseType.failedreimbursement.Length; i++)
                        {
                            // One DataView is reused, with its filter replaced for each failed
                            // item. Only the first matching row is marked.
                            seClaimMessageTreatmentDataView.RowFilter = "ItemID = " + validateClaimResponseType.failedreimbursement[i].itemid;
                            if (seClaimMessageTreatmentDataView.Count > 0)
                            {
                                seClaimMessageTreatmentDataView[0]["ValidationResult"] = false;
                                seClaimMessageTreatmentDataView[0]["ValidationResultComment"] = validateClaimResponseType.failedreimbursement[i].reimbursementcomment;
                            }
                        }
                    }

                    return validateClaimResponseType;
                }
                else
                {
                    // Any other response type returns null and leaves the rows untouched.
                    return null;
                }
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Register a patient with Försäkringskassan.
        /// </summary>
        public virtual DataSet RegisterPatient(int businessID, string strUserSSN, string orgNo, string country, int actorID, string surname,
            string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // Returns a DataSet that, after a successful call, holds a ReceiptResponse table. The
            // table gets one row only when the service answers with a ReceiptType. When VerifyData
            // fails, an empty DataSet with no tables is returned.
            DataSet ds = new DataSet();
            OpusException opusEx = null;
            ReceiptType registerPatientReceiptResponse = null;
            ResponseType genericResponse = null;

            if (!VerifyData(orgNo, strUserSSN, "10000000", "191212121212"))
            {
                return ds;
            }

            try
            {
                // GetPatientIdentity receives itemChoice by ref. Only the identity string it
                // returns is put on the request.
                ItemChoiceType1 itemChoice = ItemChoiceType1.foreignidentitynumber;
                string patientIdentity = GetPatientIdentity(actorID, ref itemChoice, country, displayedPersonalNo, euCertificate, passportNo);

                TandenService tandenService = new TandenService(UrlEndpoint);
                tandenService.ClientCertificates.Add(GetTandenCertificate(businessID));

                RegisterPatientRequestType registerPatientRequest = new RegisterPatientRequestType();

                // The table is created before the call, so a successful non-receipt response still
                // returns it, only empty.
                ds.Tables.Add(new DataTable("ReceiptResponse"));
                ds.Tables["ReceiptResponse"].Columns.Add("RequestID", typeof(Guid));
                ds.Tables["ReceiptResponse"].Columns.Add("OrganizationNumber", typeof(string));


                // Each registration sends a freshly generated request id.
                registerPatientRequest.requestid = Guid.NewGuid().ToString();
                registerPatientRequest.surname = surname;
                registerPatientRequest.name = name;
                registerPatientRequest.birthdate = birthdate;
                registerPatientRequest.country = country;

                registerPatientRequest.foreignidentitynumber = patientIdentity;

                registerPatientRequest.organizationnumber = orgNo.Replace("-", "");
                registerPatientRequest.organizationnumber = registerPatientRequest.organizationnumber.Replace(" ", "");
                registerPatientRequest.shsinvokedinterface = RequestTypeShsinvokedinterface.RegisterPatient;
                registerPatientRequest.shsinvokedinterfaceSpecified = true;

                registerPatientRequest.userid = strUserSSN.Replace("-", "");

                registerPatientRequest.vendorname = _vendorname;
                registerPatientRequest.productname = _productname;
                registerPatientRequest.versionnumber = _productVersion;

                genericResponse = tandenService.FKTVRegisterPatient(registerPatientRequest);

                // An error response becomes an OpusException, which is thrown after the catch
                // block.
                if (genericResponse.GetType() == typeof(ErrorResponseType))
                {
                    opusEx = GetOpusException((ErrorResponseType)genericResponse,true);
                }

            }// try 
            catch (Exception ex)
            {
                OpusException opusEx1 = null;
                //Hantera "404 Not Found".
                if (ex.GetType() == typeof(WebException))
                {
                    opusEx1 = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);   
                }
                else if (ex.GetType() == typeof(SoapException))
                {
                    opusEx1 = GetOpusException((SoapException)ex, true);
                }
                else if (ex.GetType() == typeof(OpusException))
                {
                    opusEx1 = (OpusException)ex;
                }

                else
                {
                    opusEx1 = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }

                throw opusEx1;
                
            }//catch

            //Generate OpusException for last resort to throw.
            if (opusEx != null) throw opusEx;

            try
            {
                DataRow dr = null;

                // Only a ReceiptType response adds a row. Other response types return the empty
                // table.
                if (genericResponse.GetType() == typeof(ReceiptType))
                {
                    registerPatientReceiptResponse = (ReceiptType)genericResponse;
                    dr = ds.Tables["ReceiptResponse"].NewRow();
                    // The receipt's requestid must be a GUID string. Otherwise the Guid
                    // constructor throws FormatException, which is rethrown.
                    dr["RequestID"] = new Guid(registerPatientReceiptResponse.requestid);
                    dr["OrganizationNumber"] = registerPatientReceiptResponse.organizationnumber;
                    ds.Tables["ReceiptResponse"].Rows.Add(dr);
                }

                return ds;
            }
            catch (System.Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Calls the Försäkringskassan FKTVCheckPatient webservice requesting information about 
        /// a patients eligibility. The result is stored as a SeFKPatientActor record
        /// and saved to the database before the method returns.
        /// </summary>
        public virtual DataSet CheckPatient(string strUserSSN, int businessID, int patientActorID, string patientIdentity, ItemChoiceType identityType, string orgNo, bool override24)
        {
            // The typed DSSeTVR2008 DataSet is returned directly when VerifyData fails or when a
            // new SeFKPatientActor row is built. A recent stored check returns the fetcher's
            // DataSet instead.
            DSSeTVR2008 ds = new DSSeTVR2008();
            TandenService tandenService = null;
            CheckPatientRequestType checkPatientRequest = null;
            CheckPatientResponseType checkPatientResponse = null;
            ResponseType genericResponse = null;
            OpusException opusEx = null;
            

            if (!VerifyData(orgNo, strUserSSN, "10000000", "191212121212"))
            {
                return ds;
            }

            try
            {
                // The fetcher shares this facade's LoginInfo and is used both for the last check
                // date and for the cached patient record.
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = this.LoginInfo;
                tandenService = new TandenService(UrlEndpoint);
                checkPatientRequest = new CheckPatientRequestType();

                tandenService.ClientCertificates.Add(GetTandenCertificate(businessID));

                checkPatientRequest.ItemElementName = identityType;
                checkPatientRequest.Item = patientIdentity;
                checkPatientRequest.organizationnumber = orgNo.Replace("-", "");
                checkPatientRequest.organizationnumber = checkPatientRequest.organizationnumber.Replace(" ", "");
                checkPatientRequest.productname = _productname;
                checkPatientRequest.requestid = Guid.NewGuid().ToString();
                checkPatientRequest.userid = strUserSSN.Replace("-", "");
                checkPatientRequest.vendorname = _vendorname;
                checkPatientRequest.versionnumber = _productVersion;
                checkPatientRequest.shsinvokedinterface	= RequestTypeShsinvokedinterface.CheckPatient;
                checkPatientRequest.shsinvokedinterfaceSpecified = true;
    
                // Calls the service when the last stored check is more than 24 hours old or
                // override24 is set. A check 25 hours ago triggers a call, while one 3 hours ago
                // returns the stored record.
                if (fetcher.GetCheckPatientDate(patientActorID) < DateTime.Now.AddHours(-24)
                    || override24)
                {
                    genericResponse = tandenService.FKTVCheckPatient(checkPatientRequest);
                }
                else
                {
                    // Returns straight from inside the try. No new row is built and nothing is
                    // saved.
                    return fetcher.GetSeFKPatientByActorID(patientActorID);
                }

                if (genericResponse == null)
                {
                    opusEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (genericResponse.GetType() == typeof(ErrorResponseType))
                {
                    opusEx = GetOpusException((ErrorResponseType)genericResponse,true);
                }

            }// try 
            catch (Exception ex)
            {
                //Hantera "404 Not Found".
                if (ex.GetType() == typeof(WebException))
                {
                    throw new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                }
                else if (ex.GetType() == typeof(SoapException))
                {
                    // A SOAP fault whose first error code is 221 is replaced by
                    // GetEmptyPatientResponseType for today and orgNo. Processing then continues
                    // as if the service had returned it. Any other code becomes an OpusException.
                    if (GetFirstErrorMessageCode((SoapException)ex) == 221)
                    {
                        genericResponse = GetEmptyPatientResponseType(DateTime.Today, orgNo);
                    }
                    else
                    {
                        throw GetOpusException((SoapException)ex, true);
                    }
                }
                else if (ex.GetType() == typeof(OpusException))
                {
                    // An OpusException raised inside the try is kept and thrown after the catch
                    // block.
                    opusEx = (OpusException)ex;
                }
                else
                {
                    throw new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }
            }//catch

            //Generate OpusException for last resort to throw.
            if (opusEx != null) throw opusEx;

            //All is well, continue...
            try
            {
                // A substituted or real response is cast here. A null response skips the row
                // building and returns ds with no rows.
                checkPatientResponse = (CheckPatientResponseType)genericResponse;

                // Skapa ny rad i tabellen SeFKPatientActor
                if (checkPatientResponse != null)
                {
                    DSSeTVR2008.SeFKPatientActorRow newRow = (DSSeTVR2008.SeFKPatientActorRow)ds.SeFKPatientActor.NewRow();
                    newRow.PatientActorID = patientActorID;
                    newRow.RecordMessageStartTreatment = 0;
                    newRow.RecordMessageHighCost = 0;

                    newRow.EligibilityStatus = checkPatientResponse.eligble;

                    //high cost
                    if (checkPatientResponse.highcostdetails.amount.Length != 0)
                    {
                        newRow.HighCostAmount = Convert.ToDecimal(checkPatientResponse.highcostdetails.amount);
                    }

                    newRow.HighCostEndDate = checkPatientResponse.highcostdetails.enddate;
                    newRow.HighCostStartDate = checkPatientResponse.highcostdetails.startdate;
                    newRow.LastCheckedDate = System.DateTime.Now;

                    newRow.LastTreatmentDate = checkPatientResponse.highcostdetails.lasttreatmentdate;


                    //registreringsstatus
                    if (checkPatientResponse.requestid == Guid.Empty.ToString())
                    {
                        newRow.FKRegistered = false;
                    }
                    else
                    {
                        newRow.FKRegistered = true;
                    }

                    //****Definiera defaultvärden innan eventuell förändring görs****
                    newRow.Amount1 = 0;
                    newRow.Amount2 = 0;
                    newRow.StartDate1 = new DateTime(DateTime.Today.Year, 7, 1);
                    newRow.StartDate2 = new DateTime(DateTime.Today.Year, 7, 1);
                    newRow.EndDate1 = new DateTime(DateTime.Today.Year + 1, 6, 30);
                    newRow.EndDate2 = new DateTime(DateTime.Today.Year + 1, 6, 30);
                    newRow.Used1 = true;
                    newRow.Used2 = true;



                    //vårdcheckar i Sverige
                    if (checkPatientResponse.atb != null)
                    {
                        ATBType[] atb = checkPatientResponse.atb;

                        // Only the first two ATB entries are copied, into the 1 and 2 columns. Any
                        // further entries are ignored.
                        if (atb.Length != 0)
                        {
                            if (atb[0].amount.Length != 0)
                            {
                                newRow.Amount1 = Convert.ToDecimal(atb[0].amount);
                            }

                            newRow.EndDate1 = atb[0].enddate;
                            newRow.StartDate1 = atb[0].startdate;
                            newRow.Used1 = atb[0].used;
                            if (atb.Length > 1)
                            {
                                if (atb[1].amount.Length != 0)
                                {
                                    newRow.Amount2 = Convert.ToDecimal(atb[1].amount);
                                }

                                newRow.EndDate2 = atb[1].enddate;
                                newRow.StartDate2 = atb[1].startdate;
                                newRow.Used2 = atb[1].used;
                            }
                        }
                    }

                    // The row is added only after every field is set, so the typed row is complete
                    // when it enters the table.
                    ds.SeFKPatientActor.Rows.Add(newRow);

                    // With a subscription, its price is parsed with Decimal.Parse in the current
                    // culture, and its diagnoses are copied into a list before updating the
                    // contract info.
                    if (checkPatientResponse.subscription != null)
                    {
                        SubscriptionShowType st = checkPatientResponse.subscription;

                        List<string> diagnosisArray = new List<string>();

                        if (checkPatientResponse.subscription.diagnosis != null)
                        {
                            for (int i = 0; i < checkPatientResponse.subscription.diagnosis.Length; i++)
                            {
                                diagnosisArray.Add(checkPatientResponse.subscription.diagnosis[i]);
                            }
                        }


                        UpdateDentalCareContractInfo(patientActorID, st.contractid, st.careproviderid, Decimal.Parse(st.price), st.startdate, st.enddate, diagnosisArray);
                    }
                    else
                    {
                        // Without a subscription, the contract info is updated with fixed values:
                        // contract id "-1", orgNo as provider, zero price, today as both dates and
                        // no diagnoses.
                        UpdateDentalCareContractInfo(patientActorID, "-1", orgNo, 0, System.DateTime.Today, System.DateTime.Today, new List<string>());
                    }

                    TandenModifier tm = new TandenModifier();
                    tm.LoginInfo = LoginInfo;

                    // The row is saved only when the table exists and has rows. The DataSet
                    // returned by UpdateSeFkPatientActor replaces ds.
                    if (ds.Tables.Contains("SeFkPatientActor"))
                    {
                        if (ds.Tables["SeFkPatientActor"].Rows.Count > 0)
                        {
                            ds = (DSSeTVR2008)tm.UpdateSeFkPatientActor(ds);
                        }
                    }
                }

                return ds;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Runs validation and then the save in one call. A failure in validation stops before
        /// anything is saved.
        /// </summary>
        public DataSet ValidateAndSaveClaimRequest(string strUserSSN, int businessID, string organizationNo, DataSet ds,
            string country, string displayedPersonalNo, string euCertificate, string passportNo, int employeeLicenseID, int businessLicenseID,
        int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            try
            {
                // With no SEClaimMessage row, neither the service nor the database is touched.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                {
                    return ds;
                }

                // ds is passed by ref, so the validation marks on its rows are what the save step
                // reads. A null result still reaches SaveClaimRequest, where
                // UpdateSeClaimMessageTable returns false without saving the message.
                ValidateClaimResponseType claimResponseType = ValidateClaimRequest(strUserSSN, businessID, organizationNo, ref ds,
                    country, displayedPersonalNo, euCertificate, passportNo, claimMode);

                return SaveClaimRequest(ds, claimResponseType, employeeLicenseID, businessLicenseID,
                customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment);
            }
            catch (Exception ex)
            {
                // OpusExceptions from either step pass through unchanged. A SOAP fault is rethrown
                // with its Detail text, and other exceptions are wrapped with their own message.
                OpusException opusEx = null;

                if (ex.GetType() == typeof(WebException))
                {
                    opusEx = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                }
                else if (ex.GetType() == typeof(SoapException))
                {
                    SoapException soapEx = (SoapException)ex;
                    throw new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, (SoapException)ex);
                }
                else if (ex.GetType() == typeof(OpusException))
                {
                    opusEx = (OpusException)ex;
                }

                else
                {
                    opusEx = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }

                throw opusEx;
            }
        }
    }//class
}//namespace
