/*
 * Checks a patient's dental subsidy status, registers a patient, and validates and saves dental
 * claims through the TandenV8 web service proxy, then stores the results in typed or plain
 * DataSets and the database. Each public call first passes VerifyData_V8. It then builds a request
 * with the organization number and user id stripped of separators and attaches the business's
 * client certificate. Error responses and exceptions become OpusException. For claims,
 * TandenValidateAndSaveClaimRequest_V8 calls the validate step and then the save step, and the
 * claim DataSet travels by ref so that the RequestID and validation results written during
 * validation reach the save. Saving runs UpdateSeClaimMessageTable_V8 and the journal record
 * creation in one SQL transaction.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Net;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Security.Cryptography.X509Certificates;
using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;

using OPUS.General;
using OPUS.DataAccess.Dental.TandenV8;
using OPUS.Main;
using ItemChoiceType = OPUS.DataAccess.Dental.TandenV8.ItemChoiceType;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : DataAccess.Base
    {
        /// <summary>
        /// Either returns the patient data already stored in Opus or calls CheckPatientv7 and maps
        /// the answer into one SeFKPatientActor row. After the call it syncs the patient's dental
        /// care contracts and saves the row through TandenModifier. A SOAP fault with code 221 is
        /// not thrown: an empty patient response built for today's date takes the place of the
        /// answer and is mapped like a normal one.
        /// </summary>
        public DataSet TandenCheckPatient_V8(string strUserSSN, int businessID, string clinicID, int patientActorID, string patientIdentity, ForeignIdentityType foreignIdentityType, ItemChoiceType1 identityType, string orgNo, bool override24)
        {
            // Stays empty unless a response is mapped, so early exits and a null response both
            // hand the caller an empty typed dataset.
            DSSeTVR2008 ds = new DSSeTVR2008();
            OPUS.DataAccess.Dental.TandenV8.TandenService ws = null;
            OPUS.DataAccess.Dental.TandenV8.CheckPatientRequest7Type CaseData = null;
            OPUS.DataAccess.Dental.TandenV8.CheckPatientResponse7Type response = null;
            OPUS.DataAccess.Dental.TandenV8.ResponseType errResponse = null;
            OpusException opusEx = null;
            DataSet extDentalCareContracts = null;

            // A failed check returns before any network call, and the caller gets an empty dataset
            // instead of an exception.
            if (!this.VerifyData_V8(orgNo, strUserSSN, "33399699", "193801033907"))
            {
                return ds;
            }

            try            
            {
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = this.LoginInfo;

                ws = new OPUS.DataAccess.Dental.TandenV8.TandenService(this.UrlEndpoint, this.WSDefaultTimeout);
                CaseData = new OPUS.DataAccess.Dental.TandenV8.CheckPatientRequest7Type();

                // The certificate is chosen per business and must be on the client before the
                // first call through ws.
                ws.ClientCertificates.Add(this.GetTandenCertificate_V8(businessID));

                // hämta DentalCardContract i Opus
                extDentalCareContracts = fetcher.GetExternalClinicContractsByPatientID(patientActorID);

                // identityType decides what goes into Item: for a foreign identity number the
                // ForeignIdentityType object is sent, otherwise the plain patientIdentity string.
                if (identityType == ItemChoiceType1.foreignidentitynumber)
                {
                    CaseData.Item = foreignIdentityType;
                }
                else
                {
                    CaseData.Item = patientIdentity;
                }

                // The organization number loses hyphens and spaces, for example "12 34-56" becomes
                // "123456"; the user id at userid only loses hyphens.
                CaseData.organizationnumber = orgNo.Replace("-", "");
                CaseData.organizationnumber = CaseData.organizationnumber.Replace(" ", "");
                CaseData.clinicid = clinicID;
                CaseData.productname = this._productname;
                CaseData.validrequestjustification = ValidRequestJustificationType.X;
                // A fresh GUID is used for every check, and it is not written anywhere.
                CaseData.requestid = System.Guid.NewGuid().ToString();
                CaseData.userid = strUserSSN.Replace("-", "");
                CaseData.vendorname = this._vendorname;
                CaseData.versionnumber = this._productVersion;
                CaseData.shsinvokedinterface = RequestTypeShsinvokedinterface.CheckPatientv7.ToString();

                // check if our values are old and must be updated
                // or if dentist wants to override the 24 hour old-rule
                if (fetcher.GetCheckPatientDate_V3(patientActorID) < DateTime.Now.AddHours(-24) || override24 == true)
                {
                    // This call happens only when the stored check is older than 24 hours or
                    // override24 is set. For example, a check made 30 hours ago is before Now
                    // minus 24 hours, so the service is called. A check made 10 hours ago without
                    // override returns the stored data instead, and then no contract sync or row
                    // update runs.
                    errResponse = ws.FKTVCheckPatientv7(CaseData);
                }
                else
                {
                    // get data from Opus and return dataset
                    return fetcher.GetSeFKPatientByActorID_V3(patientActorID);                    
                }

                // A null result or an ErrorResponseType is kept in opusEx and thrown only after
                // the try/catch, so it never passes through the catch's wrapping.
                if (errResponse == null)
                {
                    opusEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (errResponse.GetType() == typeof(OPUS.DataAccess.Dental.TandenV8.ErrorResponseType))
                {
                    opusEx = GetOpusException_V8((OPUS.DataAccess.Dental.TandenV8.ErrorResponseType)errResponse, true);
                }
            }
            catch (Exception ex)
            {
                // The runtime type is compared exactly, so only WebException itself takes this
                // branch, and classes derived from these exception types fall through to the
                // generic wrapper.
                if (ex.GetType() == typeof(WebException))
                {
                    throw new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                }
                if (ex.GetType() == typeof(SoapException))
                {
                    // does exception represent patient without ATB
                    int errno = GetFirstErrorMessageCode_V8((SoapException)ex);
                    // Code 221 is the only SOAP fault code absorbed here; with the synthesized
                    // response the method goes on to build and save a patient row.
                    if (errno == 221)
                    {
                        errResponse = GetEmptyPatientResponseType_V8(DateTime.Today, orgNo);
                    }
                    else
                    {
                        throw GetOpusException_V8((SoapException)ex, true);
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
            }

            if (opusEx != null)
            {
                throw opusEx;
            }

            try
            {
                // om inget fel och inget web-exception kasta vidare felet
                response = (OPUS.DataAccess.Dental.TandenV8.CheckPatientResponse7Type)errResponse;

                if (response != null)
                {
                    // Översätt svar till attributvärden
                    DSSeTVR2008.SeFKPatientActorRow patient = (DSSeTVR2008.SeFKPatientActorRow)ds.SeFKPatientActor.NewRow();
                    patient.PatientActorID = patientActorID;

                    // A fresh check starts both record message counters at 0.
                    patient.RecordMessageStartTreatment = 0;
                    patient.RecordMessageHighCost = 0;
                    patient.EligibilityStatus = response.eligble;
                    // highcostdetails is read without a null test, so every mapped response has to
                    // carry it.
                    patient.HighCostAmount = response.highcostdetails.amount;
                    patient.HighCostEndDate = response.highcostdetails.enddate;
                    patient.HighCostStartDate = response.highcostdetails.startdate;

                    patient.LastCheckedDate = DateTime.Now;
                    patient.LastTreatmentDate = response.highcostdetails.lasttreatmentdate;
                    // A requestid equal to Guid.Empty marks the patient as not registered; any
                    // other value marks it as registered.
                    if (response.requestid == System.Guid.Empty.ToString())
                    {
                        patient.FKRegistered = false;
                    }
                    else
                    {
                        patient.FKRegistered = true;
                    }

                    // init default dates
                    patient.Amount1 = 0;
                    patient.Amount2 = 0;
                    // These defaults for both periods are amount 0, 1 July of the current year to
                    // 30 June of the next, and Used true; they remain when atb is null or empty.
                    // In year Y this gives 1 July Y to 30 June Y+1, even when today is before
                    // July.
                    patient.StartDate1 = new DateTime(DateTime.Today.Year, 7, 1);
                    patient.StartDate2 = new DateTime(DateTime.Today.Year, 7, 1);
                    patient.EndDate1 = new DateTime(DateTime.Today.Year + 1, 6, 30);
                    patient.EndDate2 = new DateTime(DateTime.Today.Year + 1, 6, 30);

                    patient.Used1 = true;
                    patient.Used2 = true;

                    if (response.atb != null)
                    {
                        // Two ATB periods.
                        ATBType[] atbTypeArray = response.atb;
                        // With two or more entries only the first two are read, and the one that
                        // starts earlier fills slot 1. For example, if atb[0] starts a year after
                        // atb[1], then date1 > date2 gives year1 = 1 and year2 = 0, so atb[1]
                        // fills Amount1 and StartDate1. Equal start dates keep array order.
                        if (atbTypeArray.Length > 1)
                        {
                            // determine which one started first
                            DateTime date1 = atbTypeArray[0].startdate;
                            DateTime date2 = atbTypeArray[1].startdate;

                            int year1 = 0;
                            int year2 = 0;
                            if (date1 > date2)
                            {
                                year1 = 1;
                                year2 = 0;
                            }
                            else
                            {
                                year1 = 0;
                                year2 = 1;
                            }
                            
                            // An empty amount string leaves the default 0; otherwise
                            // Convert.ToDecimal parses it with the current culture.
                            if (atbTypeArray[year1].amount.Length > 0)
                            {
                                patient.Amount1 = Convert.ToDecimal(atbTypeArray[year1].amount);
                            }
                            patient.EndDate1 = atbTypeArray[year1].enddate;
                            patient.StartDate1 = atbTypeArray[year1].startdate;
                            patient.Used1 = atbTypeArray[year1].used;

                            if (atbTypeArray[year2].amount.Length > 0)
                            {
                                patient.Amount2 = Convert.ToDecimal(atbTypeArray[year2].amount);
                            }
                            patient.EndDate2 = atbTypeArray[year2].enddate;
                            patient.StartDate2 = atbTypeArray[year2].startdate;
                            patient.Used2 = atbTypeArray[year2].used;
                        }
                        else if (atbTypeArray.Length == 1)
                        {
                            // A single entry fills only slot 1, and slot 2 keeps its defaults.
                            if (atbTypeArray[0].amount.Length > 0)
                            {
                                patient.Amount1 = Convert.ToDecimal(atbTypeArray[0].amount);
                            }
                            patient.EndDate1 = atbTypeArray[0].enddate;
                            patient.StartDate1 = atbTypeArray[0].startdate;
                            patient.Used1 = atbTypeArray[0].used;
                        }
                    }

                    if (response.stbamountavailable != null)
                    {
                        // The amount arrives as a string; when it is null the StbAmountAvailable
                        // column is not assigned.
                        patient.StbAmountAvailable = Convert.ToDecimal(response.stbamountavailable);
                    }

                    // The same modifier serves both the contract deletion and the final save of
                    // the patient row.
                    TandenModifier modifier = new TandenModifier();
                    modifier.LoginInfo = this.LoginInfo;

                    if (response.preassessmentstb != null)
                    {
                        patient.StbValidFrom = response.preassessmentstb.validfrom;
                        patient.StbValidTo = response.preassessmentstb.validto;
                        patient.PatientStbId = response.preassessmentstb.pastbid;
                    }

                    // Every commentary entry is followed by Environment.NewLine, so entries "a"
                    // and "b" give "a", newline, "b", newline. A missing or empty array stores
                    // null.
                    if (response.commentary != null && response.commentary.Length != 0)
                    {
                        patient.FKCommentary = String.Empty;
                        for (int i = 0; i < response.commentary.Length; i++)
                        {
                            patient.FKCommentary += response.commentary[i].commentary + Environment.NewLine;
                        }
                    }
                    else
                    {
                        patient.FKCommentary = null;
                    }
                    

                    // The row must be in the table before the save below, which only runs when
                    // SeFkPatientActor has rows.
                    ds.SeFKPatientActor.Rows.Add(patient);

                    // Uppdatera tandvårdskontrakat
                    if (response.subscription != null)
                    {
                        // A subscription in the response updates the contract using the response's
                        // organization number. Without one, any external contracts found earlier
                        // for the patient are deleted. The fetched dataset is expected to contain
                        // a SeDentalcareContract table.
                        this.UpdateDentalCareContractInfo_V8(response.subscription, patientActorID, response.organizationnumber);
                    }
                    else if (extDentalCareContracts.Tables["SeDentalcareContract"].Rows.Count > 0) // if FK has no contract but Opus has external contract remove it!
                    {
                        modifier.DeleteExternalDentalContractByPatient(patientActorID);
                    }

                    // uppdatera alla kolumner med FK i aktuell patient
                    if (ds.Tables.Contains("SeFkPatientActor") && ds.Tables["SeFkPatientActor"].Rows.Count > 0)
                    {
                        // The dataset returned by the save replaces ds and is what the caller
                        // receives.
                        ds = (DSSeTVR2008)(modifier.UpdateSeFkPatientActor_V3(ds));
                    }
                }

                return ds;
            }
            catch (Exception ex)
            {
                // Failures while mapping or saving are rethrown as they are, unlike the first
                // block, which converts them to OpusException.
                throw ex;
            }
        }

        /// <summary>
        /// Sends WS request to Tanden to register patient and sins/funsin. Returns DataSet with Table for response
        /// from Tanden with RequestID and OrganizationNumber.
        /// </summary>
        /// <param name="strUserSSN"></param>
        /// <param name="actorId"></param>
        /// <returns></returns>
        public DataSet TandenRegisterPatient_V8(int businessID, string strUserSSN, string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // When verification fails this dataset is returned without the ReceiptResponse table.
            DataSet ds = new DataSet();
            OpusException opusEx = null;
            ReceiptType registerResponse = null;
            ResponseType response = null;

            // abort if invalid organization number
            if (!this.VerifyData_V8(orgNo, strUserSSN, "33399699", "193801033907"))
            {
                return ds;
            }

            try
            {
                // Get IdentityType from patient information
                ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
                ForeignIdentityType identity = new ForeignIdentityType();
                // identityType and identity are passed by ref and may be set by
                // GetPatientIdentity_V8, but only the returned string is sent, as
                // foreignidentitynumber.
                string identityNo = GetPatientIdentity_V8(actorID, ref identityType, ref identity, country, displayedPersonalNo, euCertificate, passportNo);
                        
                OPUS.DataAccess.Dental.TandenV8.TandenService ws = new OPUS.DataAccess.Dental.TandenV8.TandenService(this.UrlEndpoint, this.WSDefaultTimeout);

                ws.ClientCertificates.Add(this.GetTandenCertificate_V8(businessID));
                RegisterPatientRequestType RegisterPatientRequest = new RegisterPatientRequestType();

                // The table exists before the call, so any non-receipt answer that is not an error
                // still returns a dataset with an empty ReceiptResponse table.
                ds.Tables.Add(new DataTable("ReceiptResponse"));

                ds.Tables["ReceiptResponse"].Columns.Add("RequestID", Type.GetType("System.Guid"));
                ds.Tables["ReceiptResponse"].Columns.Add("OrganizationNumber", Type.GetType("System.String"));

                RegisterPatientRequest.requestid = System.Guid.NewGuid().ToString();
                RegisterPatientRequest.surname = surname;
                RegisterPatientRequest.name = name;
                RegisterPatientRequest.birthdate = birthdate;
                RegisterPatientRequest.country = country;
                RegisterPatientRequest.foreignidentitynumber = identityNo;

                RegisterPatientRequest.organizationnumber = orgNo.Replace("-", "");
                RegisterPatientRequest.organizationnumber = RegisterPatientRequest.organizationnumber.Replace(" ", "");
                RegisterPatientRequest.shsinvokedinterface = RequestTypeShsinvokedinterface.RegisterPatient.ToString();
                RegisterPatientRequest.userid = strUserSSN.Replace("-", "");
                RegisterPatientRequest.vendorname = _vendorname;
                RegisterPatientRequest.productname = _productname;
                RegisterPatientRequest.versionnumber = _productVersion;

                // Any exception raised while building or sending the request is converted by
                // GetOpusException_V8(Exception).
                response = ws.FKTVRegisterPatient(RegisterPatientRequest);

                // An error response is turned into an OpusException and thrown after the catch
                // block.
                if (response.GetType() == typeof(OPUS.DataAccess.Dental.TandenV8.ErrorResponseType))
                {
                    opusEx = this.GetOpusException_V8((OPUS.DataAccess.Dental.TandenV8.ErrorResponseType)response, true);
                }
            }
            catch (Exception ex)
            {
                throw this.GetOpusException_V8(ex);
            }

            if (opusEx != null)
            {
                throw opusEx;
            }

            try
            {
                // Only a ReceiptType adds a row. Its requestid string is parsed into a Guid, and a
                // malformed value makes the Guid constructor throw FormatException, which is
                // rethrown below.
                if (response.GetType() == typeof(ReceiptType))
                {
                    registerResponse = (ReceiptType)response;

                    DataRow dr = ds.Tables["ReceiptResponse"].NewRow();

                    dr["RequestID"] = new System.Guid(((ReceiptType)response).requestid);
                    dr["OrganizationNumber"] = ((ReceiptType)response).organizationnumber;

                    ds.Tables["ReceiptResponse"].Rows.Add(dr);
                }

                return ds;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        
        /// <summary>
        /// Maps an exception by its exact runtime type. WebException becomes a ServerGeneral
        /// wrapper, SoapException goes through the fault overload, OpusException is returned
        /// unchanged, and anything else is wrapped with its own message. Subclasses of these types
        /// land in the last branch.
        /// </summary>
        private OpusException GetOpusException_V8(Exception ex)
        {
            OpusException opusEx = null;

            if (ex.GetType() == typeof(WebException))
            {
                opusEx = new OpusException("An error occurred while trying to access the network.", OpusExceptionType.ServerGeneral, (WebException)ex);
            }
            else if (ex.GetType() == typeof(SoapException))
            {
                opusEx = this.GetOpusException_V8((SoapException)ex, true);
            }
            else if (ex.GetType() == typeof(OpusException))
            {
                opusEx = (OpusException)ex;
            }
            else
            {
                opusEx = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
            }

            return opusEx;
        }


        /// <summary>
        /// Validates a claimrequest (tanvårdsfaktura)
        /// </summary>
        /// <param name="strUserSSN"></param>
        /// <param name="businessID"></param>
        /// <param name="ds"></param>
        /// <returns></returns>
        public ValidateClaimResponse6Type TandenValidateClaimRequest_V8(string strUserSSN, int businessID, string organizationNo, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo, FKClaimMode claimMode)
        {
            ValidateClaimRequest6Type claim = new ValidateClaimRequest6Type();

            OpusException opusEx = null;
            ResponseType response = null;
            
            // A failed check returns an empty response object. A missing claim row and an
            // unexpected response type return null instead.
            if (!this.VerifyData_V8(organizationNo, strUserSSN, "33399699", "193801033907"))
            {
                return new ValidateClaimResponse6Type();
            }

            try
            {
                // With no claim row the method returns null before any certificate or network
                // work.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                {
                    return null;
                }


                ATBUsageType2 atbUsage = new ATBUsageType2();

                // Get IdentityType from patient information
                ItemChoiceType3 identityType = ItemChoiceType3.socialsecuritynumber;

                OPUS.DataAccess.Dental.TandenV8.TandenService ws = new OPUS.DataAccess.Dental.TandenV8.TandenService(this.UrlEndpoint, this.WSDefaultTimeout);

                ws.ClientCertificates.Add(this.GetTandenCertificate_V8(businessID));

                // Only the first SEClaimMessage row describes the claim, while every row of
                // SEClaimMessageTreatments becomes a treatment line.
                DataRow dr = ds.Tables["SEClaimMessage"].Rows[0];
                          

                ForeignIdentityType identity = new ForeignIdentityType();
                // PatientActor_ID is cast directly and must be a non-null Int32. identityType is
                // passed by ref, and the branch further down reads the value it has after this
                // call.
                string identityNo = GetPatientIdentity_V8((int)dr["PatientActor_ID"], ref identityType, ref identity, country, displayedPersonalNo, euCertificate, passportNo);

                // An existing RequestID is sent again. Otherwise a new GUID is written back into
                // the row, and because ds is passed by ref the caller and the later save see it.
                // externalid always equals requestid.
                if (dr["RequestID"] != DBNull.Value)
                {
                    claim.requestid = dr["RequestID"].ToString();
                }
                else
                {
                    claim.requestid = System.Guid.NewGuid().ToString();
                    dr["RequestID"] = new Guid(claim.requestid);
                }
                claim.externalid = claim.requestid;

                claim.productname = this._productname;
                claim.versionnumber = this._productVersion;
                claim.organizationnumber = organizationNo.Replace("-", "");
                claim.organizationnumber = claim.organizationnumber.Replace(" ", "");
                claim.clinicid = Functions.NotDBNullInt(dr["ClinicID"]).ToString();
                claim.vendorname = this._vendorname;
                claim.userid = strUserSSN.Replace("-", "");
                // dentistid is the provider's social insurance number with hyphens removed.
                claim.dentistid = Functions.NotDBNullString(dr["ProviderSocialInsuranceNo"]).Replace("-", "");
                claim.highcostreset = Functions.NotDBNullBool(dr["HighCostResetFlag"]);
                claim.shsinvokedinterface = RequestTypeShsinvokedinterface.ValidateClaimv6.ToString();
                if (identityType == ItemChoiceType3.socialsecuritynumber)
                {
                    claim.Item = identity;
                }
                else
                {
                    claim.Item = identityNo;
                }

                // A late sending reason is only sent when it is non-empty.
                if (Functions.NotDBNullString(dr["LateReason"]) != "")
                {
                    claim.latesendingreason = dr["LateReason"].ToString();
                }

                // Both DBNull and "0" leave claimid unset.
                if (dr["ClaimID"] != DBNull.Value && dr["ClaimID"].ToString() != "0")
                {                
                    claim.claimid = Functions.NotDBNullString(dr["ClaimID"]);
                }

                // Use first treatment date as date for validation
                if (ds.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
                {
                    // The claim date comes from the first treatment row: TreatmentDate in
                    // RegularValidateSubmit mode, PlannedTreatmentDate otherwise. Without
                    // treatment rows it stays DateTime.MinValue, which makes foretrade false
                    // below.
                    if (claimMode == FKClaimMode.RegularValidateSubmit)
                    {
                        claim.date = (DateTime)ds.Tables["SEClaimMessageTreatments"].Rows[0]["TreatmentDate"];
                    }
                    else
                    {
                        claim.date = (DateTime)ds.Tables["SEClaimMessageTreatments"].Rows[0]["PlannedTreatmentDate"];
                    }
                }

                // ATBUsageCount is cast to int directly. DBNull or 0 leaves atbusage out of the
                // claim.
                if (dr["ATBUsageCount"] != DBNull.Value && (int)dr["ATBUsageCount"] != 0)
                {
                    atbUsage.atbnumber = Functions.NotDBNullString(dr["ATBUsageCount"]);
                    atbUsage.teethcount = Functions.NotDBNullInt(dr["TeethCount"]).ToString();
                    atbUsage.untreatedteethcount = Functions.NotDBNullInt(dr["UntreatedTeethCount"]).ToString();
                    claim.atbusage = atbUsage;
                }

                ValidateClaimRequest6TypeStbusage stbUsage = new ValidateClaimRequest6TypeStbusage();
                if (dr["STBAmount"] != DBNull.Value && (decimal)dr["STBAmount"] > 0)
                {
                    stbUsage.stbamountclaimed = dr["STBAmount"].ToString();
                    stbUsage.stbcause = dr["STBCause"].ToString();
                }

                if (stbUsage.stbamountclaimed != null)
                {
                    claim.stbusage = stbUsage;
                }

                // There is one element per treatment row, in table order.
                claim.treatment = new ValidateClaimRequest6TypeTreatment[ds.Tables["SEClaimMessageTreatments"].Rows.Count];

                for (int i = 0; i < ds.Tables["SEClaimMessageTreatments"].Rows.Count; i++)
                {
                    DataRow drTreatment = ds.Tables["SEClaimMessageTreatments"].Rows[i];
                    claim.treatment[i] = new ValidateClaimRequest6TypeTreatment();
                    claim.treatment[i].itemid = Functions.NotDBNullInt(drTreatment["ItemID"]).ToString();
                    // The diagnosis is left-padded with zeros to four characters: "12" becomes
                    // "0012", and longer codes are unchanged.
                    claim.treatment[i].diagnosis = Functions.NotDBNullString(drTreatment["DiagnosisCode"]).PadLeft(4, '0');

                    // A non-empty AlternateTreatmentCode wins over TreatmentCode. With both
                    // missing, treatment stays null.
                    if (drTreatment["AlternateTreatmentCode"] != DBNull.Value && drTreatment["AlternateTreatmentCode"].ToString().Length > 0)
                    {
                        claim.treatment[i].treatment = Functions.NotDBNullString(drTreatment["AlternateTreatmentCode"]);
                    }
                    else if (drTreatment["TreatmentCode"] != DBNull.Value)
                    {
                        claim.treatment[i].treatment = Functions.NotDBNullString(drTreatment["TreatmentCode"]);
                    }
                    // Referral is parsed as an int, and only 1 sets it. referralSpecified is set
                    // together with the value, following the XmlSerializer Specified convention.
                    if (drTreatment["Referral"] != DBNull.Value && int.Parse(drTreatment["Referral"].ToString()) == 1)
                    {
                        claim.treatment[i].referralSpecified = true;
                        claim.treatment[i].referral = true;
                    }
                    // A DBNull tooth becomes "NA" but an empty string is kept. Position becomes
                    // "NA" for both DBNull and empty.
                    if (drTreatment["Tooth"] != DBNull.Value)
                    {
                        claim.treatment[i].tooth = Functions.NotDBNullString(drTreatment["Tooth"]);
                    }
                    else
                    {
                        claim.treatment[i].tooth = "NA";
                    }
                    if (drTreatment["Position"] != DBNull.Value && drTreatment["Position"].ToString().Length > 0)
                    {
                        claim.treatment[i].position = Functions.NotDBNullString(drTreatment["Position"]);
                    }
                    else
                    {
                        claim.treatment[i].position = "NA";
                    }
                    // Math.Round on a decimal rounds half to even, so 12.5 gives "12", 13.5 gives
                    // "14" and 99.49 gives "99".
                    claim.treatment[i].price = Math.Round(Functions.NotDBNullDecimal(drTreatment["Price"])).ToString();
                }

                // Only FK-created contracts are looked up, and only the first row's StartDate is
                // used.
                DataSet dsDentalCareContractPatient = this.GetDentalCareContractByPatientID_V8(int.Parse(dr["PatientActor_ID"].ToString()), DentalCareContractCreationType.FK);

                // foretrade is true when a claim date was set, a contract exists, and that date
                // falls before the contract's start. For example, a treatment one month before the
                // start date gives true.
                bool foretrade = (claim.date > DateTime.MinValue && dsDentalCareContractPatient.Tables[0].Rows.Count > 0 && claim.date < (DateTime)dsDentalCareContractPatient.Tables[0].Rows[0]["StartDate"]);

                // The loop stops at the first treatment whose Fordeling is "N". If foretrade is
                // false, the claim then asks the service to temporarily disregard the
                // subscription. Without a contract row the loop changes nothing.
                foreach (DataRow drTreatment in ds.Tables["SEClaimMessageTreatments"].Rows)
                {
                    if (dsDentalCareContractPatient.Tables[0].Rows.Count > 0)
                    {
                        if (drTreatment["Fordeling"].ToString() == "N")
                        {
                            if (!foretrade)
                            {
                                claim.temporarilydisregardsubscription = true;
                                claim.temporarilydisregardsubscriptionSpecified = true;
                            }
                            break;
                        }
                    }
                }

                response = ws.FKTVValidateClaimv6(claim);

                // A null result or an ErrorResponseType is thrown after the catch, while other
                // exceptions are converted there by GetOpusException.
                if (response == null)
                {
                    opusEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (response.GetType() == typeof(ErrorResponseType))
                {
                    opusEx = GetOpusException_V8(((ErrorResponseType)response), true);
                }
            }
            catch (Exception ex)
            {
                throw this.GetOpusException(ex);
            }

            if (opusEx != null)
            {
                throw opusEx;
            }

            try
            {
                // Only a ValidateClaimResponse6Type updates ds. Any other response type returns
                // null, and ds keeps only the RequestID written earlier.
                if (response.GetType() == typeof(ValidateClaimResponse6Type))
                {
                    // kontrollerad efter ev SE felmeddelande
                    // om inget fel och inget web-exception 
                    ValidateClaimResponse6Type message = (ValidateClaimResponse6Type)response;


                    // uppdatera Treatment records

                    DataView dv = new DataView(ds.Tables["SeClaimMessageTreatments"]);

                    // The claim row is marked validated now and records the identity item and
                    // request id that were actually sent.
                    DataRow dr = ds.Tables["SeClaimMessage"].Rows[0];

                    dr["Validated"] = true;
                    dr["ValidatedDate"] = DateTime.Now;
                    dr["PatientID"] = claim.Item;
                    dr["RequestID"] = claim.requestid;

                    // Nollställ tidigare validering
                    for (int i = 0; i < ds.Tables["SeClaimMessageTreatments"].Rows.Count; i++)
                    {
                        // Every treatment row is reset to "A" with an empty comment, so rows the
                        // service does not mention end up as "A", and comments below append to a
                        // fresh empty string.
                        ds.Tables["SeClaimMessageTreatments"].Rows[i]["ValidationResult"] = "A";
                        ds.Tables["SeClaimMessageTreatments"].Rows[i]["ValidationResultComment"] = "";
                    }

                    if (message.itemresult != null)
                    {
                        for (int i = 0; i < message.itemresult.Length; i++)
                        {
                            // The filter is built from the returned itemid. Only the first
                            // matching row is updated, and ids with no match are ignored.
                            dv.RowFilter = "ItemID = " + message.itemresult[i].itemid;

                            if (dv.Count > 0)
                            {
                                if (message.itemresult[i].fte==true)
                                {
                                    // An fte result sets SubsidyType to 1, otherwise it is 0.
                                    dv[0]["SubsidyType"] = 1;
                                }else
                                {
                                    dv[0]["SubsidyType"] = 0;
                                }
                                // The status enum is stored by its name.
                                dv[0]["ValidationResult"] = message.itemresult[i].status.ToString();
                                if (message.itemresult[i].reimbursementcomment!=null)
                                {                  
                                    dv[0]["ValidationResultComment"] += message.itemresult[i].reimbursementcomment;                           
                                }
                            }
                        }
                    }

                    return message;
                }

                return null;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Saves the validated claim and creates and SeTVR record.
        /// </summary>
        /// <param name="ds"></param>
        /// <param name="claimResponseType6"></param>
        /// <param name="employeeLicenseID"></param>
        /// <param name="businessLicenseID"></param>
        /// <param name="customerID"></param>
        /// <param name="customerTVRID"></param>
        /// <param name="recordTextPatient"></param>
        /// <param name="recordTextTVR"></param>
        /// <param name="userID"></param>
        /// <param name="claimAmount"></param>
        /// <returns></returns>
        public DataSet SaveClaimRequest_V8(DataSet ds, OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type claimResponseType6, int employeeLicenseID, int businessLicenseID,
            int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount, decimal steAmount)
        {
            // With no claim row, ds is returned before any connection is opened.
            if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
            {
                return ds;
            }

            // One connection and transaction cover the claim message save and the record creation,
            // so both commit or roll back together.
            SqlConnection sqlConn = new SqlConnection(this.LoginInfo.ConnectionString);

            sqlConn.Open();

            SqlTransaction sqlTransaction = sqlConn.BeginTransaction();

            try
            {
                // This returns false for a null response or when nothing is saved. The result is
                // not checked, so record creation still runs.
                this.UpdateSeClaimMessageTable_V8(ref sqlConn, ref sqlTransaction, ref ds, claimResponseType6);

                RecordModifier recordModifier = new RecordModifier();
                recordModifier.LoginInfo = this.LoginInfo;

                DataSet journalDs = new DataSet();
                journalDs.Tables.Add("Journal");

                int caseId = 0;
                if (preassessment)
                {
                    // Preassessments get a preassessment record. Other claims get an SeTVR2008
                    // record with the amounts below.
                    caseId = recordModifier.CreateSePreassessmentRecord(ref sqlConn, ref sqlTransaction, journalDs, employeeLicenseID, businessLicenseID, customerID, recordTextPatient, userID, (int)ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"]);
                }
                else
                {
                    string txtHighcoststatus = String.Empty;
                    DateTime startDate = new DateTime();
                    // When HighCostResetFlag is set, the start date is the first treatment date at
                    // 00:01 and the status text names it. Otherwise startDate stays
                    // default(DateTime) and the text is empty.
                    if (Functions.NotDBNullBool(ds.Tables["SeClaimMessage"].Rows[0]["HighCostResetFlag"]))
                    {
                        startDate = (DateTime)ds.Tables["SeClaimMessageTreatments"].Rows[0]["treatmentDate"];
                        startDate = new DateTime(startDate.Year, startDate.Month, startDate.Day, 0, 1, 0);
                        txtHighcoststatus = "Ersättningsperiod påbörjad, Datum " + startDate.ToShortDateString(); ;
                    }

                    // The ATB amount is capped at the claim amount, so 500 against a claim of 300
                    // is sent as 300.
                    if (atbAmount > claimAmount)
                    {
                        atbAmount = claimAmount;
                    }

                    // The direct cast requires SeClaimMessageID to be a non-null Int32 value. A null
                    // ATBUsageCount is passed as 0.
                    caseId = recordModifier.CreateSeTVR2008Record(ref sqlConn, ref sqlTransaction, journalDs, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, (int)ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"], claimAmount, startDate, txtHighcoststatus, 0, Functions.NotDBNullInt(ds.Tables["SEClaimMessage"].Rows[0]["ATBUsageCount"]), atbAmount, stbAmount, steAmount);
                }
                
                // A caseId of 0 rolls back the claim message changes too, while the in-memory ds
                // is still returned.
                if (caseId != 0)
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
                // Any failure rolls back and is converted to OpusException, and the finally block
                // closes the connection on every path.
                sqlTransaction.Rollback();
                throw this.GetOpusException(ex);
            }
            finally
            {
                sqlConn.Close();
            }
        }

        /// <summary>
        /// Saves the validated claim without creating and SeTVR record.
        /// </summary>
        /// <param name="ds"></param>
        /// <param name="claimResponseType6"></param>
        /// <returns></returns>
        public DataSet SaveClaimRequest_V8(DataSet ds, OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type claimResponseType6)
        {
            if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
            {
                return ds;
            }

            SqlConnection sqlConn = new SqlConnection(this.LoginInfo.ConnectionString);

            sqlConn.Open();

            SqlTransaction sqlTransaction = sqlConn.BeginTransaction();

            try
            {
                // Only the claim message is saved, and the transaction commits whatever
                // UpdateSeClaimMessageTable_V8 returns.
                this.UpdateSeClaimMessageTable_V8(ref sqlConn, ref sqlTransaction, ref ds, claimResponseType6);
                sqlTransaction.Commit();

                return ds;

            }
            catch (Exception ex)
            {
                sqlTransaction.Rollback();
                throw this.GetOpusException(ex);
            }
            finally
            {
                sqlConn.Close();
            }
        }


        /// <summary>
        /// Fasad-metod för TandenValidateClaimRequest och SaveClaimRequest vilket innebär att ett Tandvårdsintyg eller Tandvårdsfat sparas i databasen.
        /// </summary>
        /// <returns>Dataset för ClaimRequest</returns>
        public DataSet TandenValidateAndSaveClaimRequest_V8(string strUserSSN, int businessID, string organizationNo, DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo,
            int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            try
            {
                // An empty claim table returns ds before any web service call.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                {
                    return ds;
                }
                // ds is passed by ref so the RequestID and validation columns set here reach the
                // save. A null result still goes to the save, where the claim message update
                // returns false.
                OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type claimResponseType6 = TandenValidateClaimRequest_V8(strUserSSN, businessID, organizationNo, ref ds, country, displayedPersonalNo, euCertificate, passportNo, claimMode);

                // STB and STE amounts are always passed as 0 from this path.
                return this.SaveClaimRequest_V8(ds, claimResponseType6, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment, 0, 0);
            }
            catch (Exception ex)
            {
                throw this.GetOpusException(ex);
            }
        }


        /// <summary>
        /// Writes validation result comments and specific treatment comments in the database.
        /// </summary>
        /// <param name="claimResponseType6"></param>
        /// <param name="ds"></param>
        /// <returns></returns>
        private bool UpdateSeClaimMessageTable_V8(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, ref DataSet ds, OPUS.DataAccess.Dental.TandenV8.ValidateClaimResponse6Type claimResponseType6)
        {
            // The row is read before the null check, so SeClaimMessage needs a row even when the
            // response is null.
            DataRow dr = ds.Tables["SeClaimMessage"].Rows[0];

            if (claimResponseType6 == null)
            {
                return false;
            }
            // The claim amount computed by the service is stored on the claim row.
            dr["OpusClaimAmountResult"] = claimResponseType6.claimamount;

            bool validationOk = true;

            if (claimResponseType6.itemresult != null)
            {
                for (int i = 0; i < claimResponseType6.itemresult.Length; i++)
                {
                    // Each item result is matched to treatment rows by ItemID, and only the first
                    // match is updated.
                    DataRow[] rows = ds.Tables["SeClaimMessageTreatments"].Select("ItemID = " + claimResponseType6.itemresult[i].itemid);

                    if (rows.Length > 0)
                    {
                        rows[0]["ValidationResult"] = claimResponseType6.itemresult[i].status;
                        if (claimResponseType6.itemresult[i].reimbursementcomment != null)
                        {
                            // Comments are appended, so they build on whatever the column already
                            // holds.
                            rows[0]["ValidationResultComment"] += claimResponseType6.itemresult[i].reimbursementcomment;                            
                        }
                        // A single item with status D marks the whole validation as not OK.
                        if (claimResponseType6.itemresult[i].status == OPUS.DataAccess.Dental.TandenV8.ValidateClaimItemStatusType.D)
                        {
                            validationOk = false;
                        }
                    }
                }
            }

            // The save runs when no item got D or when the dataset has pending changes.
            if (validationOk || ds.HasChanges())
            {
                TandenModifier modifier = new TandenModifier();
                modifier.LoginInfo = this.LoginInfo;
                // The dataset returned by the save replaces ds, and because ds is passed by ref
                // the caller's variable now points to it too.
                ds = modifier.SaveSEClaimMessage_V8(ref sqlConn, ref sqlTransaction, ds);

                return true;
            }

            return false;
        }
    }
}
