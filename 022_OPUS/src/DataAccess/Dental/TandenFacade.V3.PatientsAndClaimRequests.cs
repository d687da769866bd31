/*
 * Checks patients against an external dental registry web service, registers patients with it,
 * validates claims with it, and stores the results through the OPUS database layer. Each
 * web-calling method follows the same pattern. VerifyData_V3 gates the call, a TandenService proxy
 * is built with a client certificate chosen by business, and a request is filled with the
 * normalised organisation number, user id and vendor/product/version fields. After the call, error
 * responses and SOAP or network exceptions are turned into OpusException before a successful reply
 * is mapped into DataSet rows. Validation writes its results back into the caller's claim DataSet
 * by ref, which SaveClaimRequest_V3 then persists inside one SQL transaction;
 * TandenValidateAndSaveClaimRequest_V3 runs the two in that order.
 */
using System;
using DSSeTVR2008 = OPUS.BusinessLogic.Migrated.OPUS.Data.Dental.DSSeTVR2008;
using System.Data;
using System.Data.SqlClient;
using System.Web.Services.Protocols;
using System.Linq;
using System.Security.Cryptography.X509Certificates;
using System.Net;
using OPUS.DataAccess.Dental.TandenV3;
using OPUS.Data.Dental;
using OPUS.General;
using OPUS.Main;
using System.Xml.Serialization;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Resolves which identity to send for the patient from the national number, country, EU
        /// certificate or passport data, then delegates to the overload below. The identity type
        /// starts as social security number, and GetPatientIdentity_V3 may change it through ref.
        /// </summary>
        public virtual DataSet TandenCheckPatient_V3(string strUserSSN, int businessID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCetrificate, string passportNumber, bool override24)
        {
            ItemChoiceType1 itemType = ItemChoiceType1.socialsecuritynumber;
            string patientIdentity = GetPatientIdentity_V3(patientActorID, ref itemType, country, displayedPersonalNo, euCetrificate, passportNumber);
            return TandenCheckPatient_V3(strUserSSN, businessID, patientActorID, patientIdentity, itemType, orgNo, override24);
        }
        /// <summary>
        /// Returns a DSSeTVR2008 whose SeFKPatientActor table holds the registry's view of the
        /// patient, after that row has been stored through TandenModifier. If VerifyData_V3 rejects
        /// the organisation/user pair, an empty typed dataset comes back with no web call. If the
        /// patient was checked within the last 24 hours and override24 is false, the stored row
        /// from GetSeFKPatientByActorID_V3 is returned instead.
        /// </summary>
        public virtual DataSet TandenCheckPatient_V3(string strUserSSN, int businessID, int patientActorID, string patientIdentity, ItemChoiceType1 identityType, string orgNo, bool override24)
        {
            #region Private Variables
            DSSeTVR2008 ds = new DSSeTVR2008();
            TandenService service = null;
            CheckPatientRequest3Type reqBody = null;
            CheckPatientResponse3Type claimResponse = null;
            ResponseType returnValue = null;
            OpusException opusEx = null;
            // These two values go to VerifyData_V3 with orgNo and the user SSN; the same pair is
            // declared in every web-calling method of this file.
            String controllString = "33399699";
            String controllORG = "193801033907";
            DataSet dsActors = null;
            #endregion

            // Rejection returns the empty typed dataset, so callers get no exception and no row.
            if (!VerifyData_V3(orgNo, strUserSSN, controllString, controllORG))
                return ds;

            try
            {

                // Hämta senaste kontraktet + Klinik från db
                TandenFetcher fTan = new TandenFetcher();
                // The fetcher is given this facade's LoginInfo before any of its database reads.
                fTan.LoginInfo = LoginInfo;
                service = new TandenService(UrlEndpoint, WSDefaultTimeout);
                reqBody = new CheckPatientRequest3Type();
                // The certificate chosen by businessID is attached to the proxy and sent as the
                // client certificate on the HTTPS request.
                service.ClientCertificates.Add(GetTandenCertificate_V3(businessID));
                // Existing external contracts are read before the call; the count in
                // SeDentalcareContract later decides whether a contract is deleted when the reply
                // has no subscription.
                dsActors = fTan.GetExternalClinicContractsByPatientID(patientActorID);

                // ItemElementName tells the XML serializer which choice element Item is written
                // as, so it must match the type GetPatientIdentity_V3 chose for patientIdentity.
                reqBody.ItemElementName = identityType;
                reqBody.Item = patientIdentity;

                // Hyphens and spaces are stripped, so "556677-8899" is sent as "5566778899".
                reqBody.organizationnumber = orgNo.Replace("-", "").Replace(" ", "");
                reqBody.productname = this._productname;
                // Each request gets a fresh GUID string as its request id.
                reqBody.requestid = Guid.NewGuid().ToString();
                // Only hyphens are removed from the user id; spaces are kept.
                reqBody.userid = strUserSSN.Replace("-", "");
                reqBody.vendorname = this._vendorname;
                reqBody.versionnumber = this._productVersion;
                reqBody.shsinvokedinterface = RequestTypeShsinvokedinterface.CheckPatientv3.ToString();

                // The cache window is measured from now: if the last check was at 08:00 yesterday
                // and it is 09:00 today, the stored date is before the cutoff and the service is
                // called. At 10:00 yesterday the stored row is returned directly, and nothing
                // below runs or is saved.
                if (fTan.GetCheckPatientDate_V3(patientActorID) < DateTime.Now.AddHours(-24) || override24)
                {
                    returnValue = service.FKTVCheckPatientv3(reqBody);
                }
                else
                {
                    return fTan.GetSeFKPatientByActorID_V3(patientActorID);
                }

                // A null reply or an ErrorResponseType is only recorded here; it is thrown after
                // the try block.
                if (returnValue == null)
                    opusEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                else if (returnValue.GetType() == typeof(ErrorResponseType))
                    opusEx = GetOpusException_V3((ErrorResponseType)returnValue, true);
            }
            catch (Exception ex)
            {

                // Types are compared exactly with GetType, so subclasses of WebException or
                // SoapException fall through to the general ServerGeneral branch. A SOAP fault
                // whose first error code is 221 is not an error here: it is replaced by an empty
                // patient response dated today, and mapping continues. A caught OpusException is
                // kept and thrown just below.
                if (ex.GetType() == typeof(WebException))
                    throw new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                else if (ex.GetType() == typeof(SoapException))
                {
                    //Special for empty response from TandvårdsRegistret.
                    if (GetFirstErrorMessageCode_V3((SoapException)ex) == 221)
                        returnValue = GetEmptyPatientResponseType_V3(DateTime.Today, orgNo);
                    else
                        throw GetOpusException_V3((SoapException)ex, true);
                }
                else if (ex.GetType() == typeof(OpusException))
                    opusEx = (OpusException)ex;
                else
                    throw new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
            }

            // This is the single place where a recorded service error leaves the method, before
            // any row is built.
            if (opusEx != null)
                throw opusEx;


            try
            {
                // returnValue here is either the service's reply or the empty response built for
                // error code 221.
                claimResponse = (CheckPatientResponse3Type)returnValue;

                if (claimResponse != null)
                {
                    //Create the row that is used to save the data from the TandenvardRegistret response
                    DSSeTVR2008.SeFKPatientActorRow row_FKPatientActorRow = (DSSeTVR2008.SeFKPatientActorRow)ds.SeFKPatientActor.NewRow();

                    //Insert the patientActorID into the current row
                    row_FKPatientActorRow.PatientActorID = patientActorID;
                    // Both record-message flags start at 0 for a fresh check.
                    row_FKPatientActorRow.RecordMessageStartTreatment = 0; //Atb startmeddelande 0=no 1=yes
                    row_FKPatientActorRow.RecordMessageHighCost = 0; //Atb högkostnadsmeddelande
                    // Eligibility and the high-cost amount, period and last treatment date are
                    // copied straight from the reply's highcostdetails.
                    row_FKPatientActorRow.EligibilityStatus = claimResponse.eligble;

                    row_FKPatientActorRow.HighCostAmount = claimResponse.highcostdetails.amount;
                    row_FKPatientActorRow.HighCostEndDate = claimResponse.highcostdetails.enddate;
                    row_FKPatientActorRow.HighCostStartDate = claimResponse.highcostdetails.startdate;
                    row_FKPatientActorRow.LastCheckedDate = DateTime.Now;

                    row_FKPatientActorRow.LastTreatmentDate = claimResponse.highcostdetails.lasttreatmentdate;
                    // FKRegistered is false only when the reply's requestid equals Guid.Empty's
                    // string form; any other value, null included, sets it true.
                    if (claimResponse.requestid == Guid.Empty.ToString()) 
                        row_FKPatientActorRow.FKRegistered = false;
                    else
                        row_FKPatientActorRow.FKRegistered = true;

                    // Both ATB slots get defaults first: amount zero, period July 1 of the current
                    // year to June 30 of the next, and Used true. They stay that way when the
                    // reply has no atb entries.
                    row_FKPatientActorRow.Amount1 = decimal.Zero;
                    row_FKPatientActorRow.Amount2 = decimal.Zero;
                    row_FKPatientActorRow.StartDate1 = new DateTime(DateTime.Today.Year, 7, 1);
                    row_FKPatientActorRow.StartDate2 = new DateTime(DateTime.Today.Year, 7, 1);
                    row_FKPatientActorRow.EndDate1 = new DateTime(DateTime.Today.Year + 1, 6, 30);
                    row_FKPatientActorRow.EndDate2 = new DateTime(DateTime.Today.Year + 1, 6, 30);
                    row_FKPatientActorRow.Used1 = true;
                    row_FKPatientActorRow.Used2 = true;

                    // Only the first two atb entries are read, into slots 1 and 2; further entries
                    // are ignored. An empty amount string keeps the zero default, and
                    // Convert.ToDecimal parses with the current culture.
                    if (claimResponse.atb != null && claimResponse.atb.Length > 0)
                    {
                        if (claimResponse.atb[0].amount.Length > 0)
                            row_FKPatientActorRow.Amount1 = System.Convert.ToDecimal(claimResponse.atb[0].amount);

                        row_FKPatientActorRow.EndDate1 = claimResponse.atb[0].enddate;
                        row_FKPatientActorRow.StartDate1 = claimResponse.atb[0].startdate;
                        row_FKPatientActorRow.Used1 = claimResponse.atb[0].used;

                        if (claimResponse.atb.Length > 1)
                        {
                            if (claimResponse.atb[1].amount.Length > 0)
                                row_FKPatientActorRow.Amount2 = System.Convert.ToDecimal(claimResponse.atb[1].amount);

                            row_FKPatientActorRow.EndDate2 = claimResponse.atb[1].enddate;
                            row_FKPatientActorRow.StartDate2 = claimResponse.atb[1].startdate;
                            row_FKPatientActorRow.Used2 = claimResponse.atb[1].used;

                        }
                    }

                    // StbAmountAvailable is set only when the reply carries a value; otherwise the
                    // column is left unassigned on the new row.
                    if (claimResponse.stbamountavailable != null)
                        row_FKPatientActorRow.StbAmountAvailable = System.Convert.ToDecimal(claimResponse.stbamountavailable);

                    //Instantiate the TandenModifer class and pass a reference of the clients LoginInfo object to it
                    TandenModifier m = new TandenModifier();
                    // The modifier shares this facade's LoginInfo for the contract update or
                    // delete and the patient-row save below.
                    m.LoginInfo = LoginInfo;

                    // The STB preassessment fields are filled only when the reply includes a
                    // preassessment.
                    if (claimResponse.preassessmentstb != null)
                    {
                        row_FKPatientActorRow.StbValidFrom = claimResponse.preassessmentstb.validfrom;
                        row_FKPatientActorRow.StbValidTo = claimResponse.preassessmentstb.validto;
                        row_FKPatientActorRow.PatientStbId = claimResponse.preassessmentstb.pastbid;
                    }

                    //Add the current row to the seFKPatientActor table (then it exists in the dataset)
                    ds.SeFKPatientActor.Rows.Add(row_FKPatientActorRow);


                    // A subscription in the reply updates the stored dental-care contract using
                    // the reply's organisation number. Without one, an external contract found
                    // earlier for the patient is deleted.
                    if (claimResponse.subscription != null)
                    {
                        UpdateDentalCareContractInfo_V3(claimResponse.subscription, patientActorID, claimResponse.organizationnumber);
                    }
                    else
                    {
                        if (dsActors.Tables["SeDentalcareContract"].Rows.Count > 0)
                        {
                            m.DeleteExternalDentalContractByPatient(patientActorID);
                        }
                    }

                    // When the table has rows, the dataset handed back becomes whatever
                    // UpdateSeFkPatientActor_V3 returns.
                    if (ds.Tables.Contains("SeFkPatientActor") && ds.Tables["SeFkPatientActor"].Rows.Count > 0)
                    {
                        ds = (DSSeTVR2008)m.UpdateSeFkPatientActor_V3(ds);
                    }

                }

                // If claimResponse is null, the empty typed dataset is returned and nothing is
                // stored.
                return ds;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Registers a patient with the registry and returns a DataSet. Its ReceiptResponse table
        /// holds the receipt's RequestID and OrganizationNumber when the reply is a ReceiptType.
        /// The identity type starts as foreignidentitynumber, and whatever identity
        /// GetPatientIdentity_V3 resolves is sent in the foreignidentitynumber field.
        /// </summary>
        public virtual DataSet TandenRegisterPatient_V3(int businessID, string strUserSSN, string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, String euCertificate, String passportNo)
        {

            #region Private variables
            DataSet ds = new DataSet();
            OpusException opusEx = null;
            ReceiptType registerPatientResponse = null;
            ResponseType returnValue = null;
            String controllString = "33399699";
            String controllORG = "193801033907";
            #endregion

            // Rejection returns a DataSet with no tables at all, because ReceiptResponse is only
            // added inside the try block.
            if (!VerifyData_V3(orgNo, strUserSSN, controllString, controllORG))
                return ds;

            try
            {
                ItemChoiceType1 identityType = ItemChoiceType1.foreignidentitynumber;
                string patientIdentity = GetPatientIdentity_V3(actorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);


                TandenService service = new TandenService(UrlEndpoint, WSDefaultTimeout);
                service.ClientCertificates.Add(GetTandenCertificate_V3(businessID));

                RegisterPatientRequestType reqBody = new RegisterPatientRequestType();


                // The result table is created before the call, so after a successful call it
                // exists even when no receipt row is added.
                ds.Tables.Add(new DataTable("ReceiptResponse"));
                ds.Tables["ReceiptResponse"].Columns.Add("RequestID", typeof(System.Guid));
                ds.Tables["ReceiptResponse"].Columns.Add("OrganizationNumber", typeof(string));

                reqBody.requestid = Guid.NewGuid().ToString();
                reqBody.surname = surname;
                reqBody.name = name;
                reqBody.birthdate = birthdate;
                reqBody.country = country;
                reqBody.foreignidentitynumber = patientIdentity;

                reqBody.organizationnumber = orgNo.Replace("-", "").Replace(" ", "");

                reqBody.shsinvokedinterface = RequestTypeShsinvokedinterface.RegisterPatient.ToString();
                reqBody.userid = strUserSSN.Replace("-", "");
                reqBody.vendorname = this._vendorname;
                reqBody.productname = this._productname;
                reqBody.versionnumber = this._productVersion;

                // A null reply makes the GetType call below throw NullReferenceException, which
                // the catch wraps as a ServerGeneral OpusException.
                returnValue = service.FKTVRegisterPatient(reqBody);

                if (returnValue.GetType() == typeof(ErrorResponseType))
                    opusEx = GetOpusException_V3((ErrorResponseType)returnValue, true);
            }
            catch (Exception ex)
            {
                // Every failure is turned into an OpusException and thrown at once; unlike the
                // patient check, no SOAP error code is treated as success. An OpusException raised
                // inside the try is rethrown unchanged.
                OpusException innerEx = null;

                if (ex.GetType() == typeof(WebException))
                    innerEx = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                else if (ex.GetType() == typeof(SoapException))
                    innerEx = GetOpusException_V3((SoapException)ex, true);
                else if (ex.GetType() == typeof(OpusException))
                    innerEx = (OpusException)ex;
                else
                    innerEx = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);

                throw innerEx;
            }

            if (opusEx != null)
                throw opusEx;
            try
            {
                DataRow theRow = null;

                // Any reply other than a ReceiptType leaves ReceiptResponse empty, and the DataSet
                // is still returned.
                if (returnValue.GetType() == typeof(ReceiptType))
                {
                    registerPatientResponse = (ReceiptType)returnValue;

                    theRow = ds.Tables["ReceiptResponse"].NewRow();
                    // The receipt's requestid is parsed into a Guid; a string that isn't a GUID
                    // throws FormatException, which is rethrown.
                    theRow["RequestID"] = new Guid(registerPatientResponse.requestid);
                    theRow["OrganizationNumber"] = registerPatientResponse.organizationnumber;

                    ds.Tables["ReceiptResponse"].Rows.Add(theRow);
                }

                return ds;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Validates the first SEClaimMessage row with its SEClaimMessageTreatments rows against
        /// the registry. On success it marks the message validated and writes each treatment's
        /// ValidationResult into the same DataSet passed by ref. It returns a new empty response
        /// when VerifyData_V3 rejects, null when there is no message row or the reply is of another
        /// type, and otherwise the typed reply.
        /// </summary>
        public ValidateClaimResponse3Type TandenValidateClaimRequest_V3(string strUserSSN, int businessID, string organizationNo, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo, FKClaimMode claimMode)
        {
            #region Private variables
            FullClaimRequest3Type reqBody = new FullClaimRequest3Type();
            OpusException opusEx = null;
            ResponseType claimResponse = null;
            ValidateClaimResponse3Type returnValue = new ValidateClaimResponse3Type();

            FullClaimRequest3TypeTreatment[] treatment = null;
            DataRow dsClaimMessage = null;
            DataRow[] dsClaimMessageTreatments = null;
            String controllString = "33399699";
            String controllORG = "193801033907";
            #endregion

            if (!VerifyData_V3(organizationNo, strUserSSN, controllString, controllORG))
                return new ValidateClaimResponse3Type();

            try
            {
                // With no message row, null is returned before any service or certificate work.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                    return null;

                ATBUsageType atb = new ATBUsageType();
                ItemChoiceType3 identityType = ItemChoiceType3.socialsecuritynumber;
                TandenService service = new TandenService(UrlEndpoint, WSDefaultTimeout);
                service.ClientCertificates.Add(GetTandenCertificate_V3(businessID));

                dsClaimMessage = ds.Tables["SEClaimMessage"].Rows[0];
                dsClaimMessageTreatments = ds.Tables["SEClaimMessageTreatments"].Rows.Cast<DataRow>().ToArray();

                // PatientActor_ID must hold a boxed int, or this cast throws and is wrapped below.
                string patientIdentity = GetPatientIdentity_V3((int)dsClaimMessage["PatientActor_ID"], ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

                // An existing RequestID is reused, so validating the same message again sends the
                // same id. A new one is written back into the row so the later save sees it, and
                // externalid mirrors it.
                if (dsClaimMessage["RequestID"] != DBNull.Value)
                {
                    reqBody.requestid = dsClaimMessage["RequestID"].ToString();
                }
                else
                {
                    reqBody.requestid = Guid.NewGuid().ToString();
                    dsClaimMessage["RequestID"] = new Guid(reqBody.requestid);
                }

                reqBody.externalid = reqBody.requestid;
                reqBody.productname = this._productname;
                reqBody.versionnumber = this._productVersion;
                reqBody.organizationnumber = organizationNo.Replace("-", "").Replace(" ", "");
                reqBody.clinicid = Functions.NotDBNullInt(dsClaimMessage["ClinicID"]).ToString();
                reqBody.vendorname = this._vendorname;
                reqBody.userid = strUserSSN.Replace("-", "");
                reqBody.dentistid = Functions.NotDBNullString(dsClaimMessage["ProviderSocialInsuranceNo"]).Replace("-", "");
                reqBody.highcostreset = Functions.NotDBNullBool(dsClaimMessage["HighCostResetFlag"]);
                reqBody.shsinvokedinterface = RequestTypeShsinvokedinterface.ValidateClaimv3.ToString();
                reqBody.ItemElementName = identityType;
                reqBody.Item = patientIdentity;

                // The late-sending reason is sent only when non-empty.
                if (Functions.NotDBNullString(dsClaimMessage["LateReason"]) != "")
                    reqBody.latesendingreason = dsClaimMessage["LateReason"].ToString();

                // A claim id is sent only when present and not "0".
                if (dsClaimMessage["ClaimID"] != DBNull.Value && dsClaimMessage["ClaimID"].ToString() != "0")
                    reqBody.claimid = Functions.NotDBNullString(dsClaimMessage["ClaimID"]).ToString();

                if (ds.Tables["SEClaimMessageTreatments"].Rows.Count > 0)
                {
                    // The claim date comes from the first treatment row: TreatmentDate in
                    // RegularValidateSubmit mode, PlannedTreatmentDate in any other mode. The
                    // column must hold a non-null DateTime for the cast.
                    if (claimMode == FKClaimMode.RegularValidateSubmit)
                    {
                        reqBody.date = (DateTime)ds.Tables["SEClaimMessageTreatments"].Rows[0]["TreatmentDate"];
                    }
                    else
                    {
                        reqBody.date = (DateTime)ds.Tables["SEClaimMessageTreatments"].Rows[0]["PlannedTreatmentDate"];
                    }
                }

                // ATB usage is attached only when ATBUsageCount is non-null and non-zero; the
                // column must hold a boxed int.
                if (!(dsClaimMessage["ATBUsageCount"] is System.DBNull) && ((int)dsClaimMessage["ATBUsageCount"]) != 0)
                {
                    atb.atbusagecount = Functions.NotDBNullString(dsClaimMessage["ATBUsageCount"]);
                    atb.teethcount = Functions.NotDBNullInt(dsClaimMessage["TeethCount"]).ToString();
                    atb.untreatedteethcount = Functions.NotDBNullInt(dsClaimMessage["UntreatedTeethCount"]).ToString();
                    reqBody.atbusage = atb;

                }

                FullClaimRequest3TypeStbusage stb = new FullClaimRequest3TypeStbusage();

                // STB usage is filled only for a non-null amount above zero. The decimal is sent
                // via ToString, which uses the current culture.
                if (!(dsClaimMessage["STBAmount"] is DBNull) && ((decimal)dsClaimMessage["STBAmount"]) > decimal.Zero)
                {
                    stb.stbamountclaimed = dsClaimMessage["STBAmount"].ToString();
                    stb.stbcause = dsClaimMessage["STBCause"].ToString();
                }

                // stbamountclaimed is set only in the branch above, so stbusage is attached
                // exactly when an STB amount was claimed.
                if (stb.stbamountclaimed != null)
                    reqBody.stbusage = stb;

                // One request treatment is built per treatment row, in table order, and the array
                // is already referenced by reqBody while being filled.
                treatment = new FullClaimRequest3TypeTreatment[dsClaimMessageTreatments.Length];
                reqBody.treatment = treatment;

                for (int i = 0; i < dsClaimMessageTreatments.Length; i++)
                {
                    treatment[i] = new FullClaimRequest3TypeTreatment();
                    treatment[i].itemid = Functions.NotDBNullInt(dsClaimMessageTreatments[i]["ItemID"]).ToString();
                    // Diagnosis codes are left-padded with zeros to four characters, so "12"
                    // becomes "0012"; longer codes are kept as they are.
                    treatment[i].diagnosis = Functions.NotDBNullString(dsClaimMessageTreatments[i]["DiagnosisCode"]).PadLeft(4, '0');

                    // Items and ItemsElementName are parallel choice arrays of two slots: slot 0
                    // holds the treatment code and slot 1 the alternate. A slot with no code stays
                    // null in both arrays.
                    treatment[i].Items = new string[2];
                    treatment[i].ItemsElementName = new ItemsChoiceType[2];

                    if (dsClaimMessageTreatments[i]["TreatmentCode"] != DBNull.Value)
                    {
                        treatment[i].Items[0] = Functions.NotDBNullString(dsClaimMessageTreatments[i]["TreatmentCode"]);
                        treatment[i].ItemsElementName[0] = ItemsChoiceType.treatment;
                    }

                    if (dsClaimMessageTreatments[i]["AlternateTreatmentCode"] != DBNull.Value && dsClaimMessageTreatments[i]["AlternateTreatmentCode"].ToString().Length > 0)
                    {
                        treatment[i].Items[1] = Functions.NotDBNullString(dsClaimMessageTreatments[i]["AlternateTreatmentCode"]);
                        treatment[i].ItemsElementName[1] = ItemsChoiceType.alternatetreatment;
                    }

                    // Referral is parsed as an integer; only the value 1 sets referral and its
                    // Specified flag, so any other value omits the element. A non-numeric value
                    // throws FormatException.
                    if (dsClaimMessageTreatments[i]["Referral"] != DBNull.Value && int.Parse(dsClaimMessageTreatments[i]["Referral"].ToString()) == 1)
                    {
                        treatment[i].referralSpecified = true;
                        treatment[i].referral = true;
                    }

                    // A missing tooth is sent as "NA". A position that is missing or empty is also
                    // sent as "NA", while an empty tooth string is sent as is.
                    if (dsClaimMessageTreatments[i]["Tooth"] != DBNull.Value)
                    {
                        treatment[i].tooth = Functions.NotDBNullString(dsClaimMessageTreatments[i]["Tooth"]);
                    }
                    else
                    {
                        treatment[i].tooth = "NA";
                    }

                    if (dsClaimMessageTreatments[i]["Position"] != DBNull.Value)
                    {
                        if (dsClaimMessageTreatments[i]["Position"].ToString().Length > 0)
                        {
                            treatment[i].position = Functions.NotDBNullString(dsClaimMessageTreatments[i]["Position"]);
                        }
                        else
                        {
                            treatment[i].position = "NA";
                        }
                    }
                    else
                    {
                        treatment[i].position = "NA";
                    }

                    // Prices are rounded to whole units with Math.Round's default to-even rule, so
                    // 150.5 is sent as "150" and 151.5 as "152".
                    treatment[i].price = Math.Round(Functions.NotDBNullDecimal(dsClaimMessageTreatments[i]["Price"])).ToString();
                }

                // The patient's FK-created dental-care contract is looked up; only when one exists
                // can the subscription be disregarded below.
                DataSet dsDC = this.GetDentalCareContractBypatientID_V3(int.Parse(dsClaimMessage["PatientActor_ID"].ToString()), DentalCareContractCreationType.FK);

                //Check if dentacare is to be disregarded in this claim. This is the case when the chosen
                //provider on the dental care contract isn't the same as the current one.
                if (dsDC.Tables[0].Rows.Count > 0)
                {
                    // The first treatment row whose Fordeling is "N" sets both disregard flags and
                    // stops the scan. Every treatment row must have a Fordeling column.
                    foreach (DataRow dr in dsClaimMessageTreatments)
                    {
                        if (dr["Fordeling"].ToString() == "N")
                        {
                            reqBody.temporarilydisregardsubscription = true;
                            reqBody.temporarilydisregardsubscriptionSpecified = true;
                            break;
                        }
                    }
                }

                // The reply is checked after the call: a null or an ErrorResponseType is recorded
                // and thrown after the catch.
                claimResponse = service.FKTVValidateClaimv3(reqBody);

                if (claimResponse == null)
                    opusEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                else if (claimResponse.GetType() == typeof(ErrorResponseType))
                    opusEx = GetOpusException_V3((ErrorResponseType)claimResponse, true);
            }
            catch (Exception ex)
            {
                // Failures are translated as in patient registration, with no SOAP error code
                // treated as success.
                OpusException innerEx = null;

                if (ex.GetType() == typeof(WebException))
                    innerEx = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                else if (ex.GetType() == typeof(SoapException))
                    innerEx = GetOpusException_V3((SoapException)ex, true);
                else if (ex.GetType() == typeof(OpusException))
                    innerEx = (OpusException)ex;
                else
                    innerEx = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);

                throw innerEx;
            }

            if (opusEx != null)
                throw opusEx;

            try
            {
                // Only a ValidateClaimResponse3Type updates the DataSet; any other reply returns
                // null and leaves the rows unchanged.
                if (claimResponse.GetType() == typeof(ValidateClaimResponse3Type))
                {
                    returnValue = (ValidateClaimResponse3Type)claimResponse;
                    DataView dv = new DataView(ds.Tables["SeClaimMessageTreatments"]);
                    dsClaimMessage = ds.Tables["SeClaimMessage"].Rows[0];

                    //Update the dsClaimMessage DataRow
                    dsClaimMessage["Validated"] = true;
                    dsClaimMessage["ValidatedDate"] = DateTime.Now;
                    // PatientID gets the identity that was actually sent, and RequestID gets the
                    // request id as a string.
                    dsClaimMessage["PatientID"] = reqBody.Item;
                    dsClaimMessage["RequestID"] = reqBody.requestid;

                    // Sätt värdet till A(cceptabelt) initialt för alla rader innan TVR sätter sitt värde
                    for (int i = 0; i < ds.Tables["SeClaimMessageTreatments"].Rows.Count; i++)
                    {
                        // Every treatment row is reset to "A" with an empty comment first, so rows
                        // the reply does not mention end up as "A" and earlier results are
                        // cleared.
                        ds.Tables["SeClaimMessageTreatments"].Rows[i]["ValidationResult"] = "A";
                        ds.Tables["SeClaimMessageTreatments"].Rows[i]["ValidationResultComment"] = "";
                    }

                    //Update the ds.SeClaimMessageTreatments DataRow for each itemid in the response
                    if (returnValue.itemresult != null)
                    {
                        for (int x = 0; x < returnValue.itemresult.Length; x++)
                        {
                            // The reply's itemid is inserted into the filter as is, so itemid 3
                            // gives "ItemID = 3". Only the first matching row is updated, and its
                            // comment is replaced only when the reply carries one.
                            dv.RowFilter = "ItemID = " + returnValue.itemresult[x].itemid;

                            if (dv.Count > 0)
                            {
                                dv[0]["ValidationResult"] = returnValue.itemresult[x].status.ToString();

                                if (returnValue.itemresult[x].reimbursementcomment != null)
                                    dv[0]["ValidationResultComment"] = returnValue.itemresult[x].reimbursementcomment.ToString();
                            }
                        }
                    }

                    if (returnValue.commentary != null)
                    {
                        for (int x = 0; x < returnValue.commentary.Length; x++)
                        {
                            string id = returnValue.commentary[x].id;
                            string code = returnValue.commentary[x].code;
                            string commentary = returnValue.commentary[x].commentary;
                        }
                    }

                    // The caller's DataSet already holds the validation results through ref when
                    // this reply is returned.
                    return (ValidateClaimResponse3Type)claimResponse;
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
        /// Persists a validated claim in one transaction: the message table is updated first, then
        /// a TVR2008 record or a preassessment record is created. The transaction is committed when
        /// the record call returns non-zero and rolled back when it returns zero. The DataSet is
        /// returned either way, so the caller cannot tell from the return value which happened.
        /// </summary>
        public DataSet SaveClaimRequest_V3(DataSet ds, ValidateClaimResponse3Type claimResponseType, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, decimal atbAmount, bool preassessment, decimal stbAmount = 0)
        {
            if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                return ds;

            string journalTVR = "";
            RecordModifier record = new RecordModifier();
            record.LoginInfo = LoginInfo;
            DataSet journalDS = new DataSet();
            journalDS.Tables.Add("Journal");

            // The connection is closed in the finally block; callees share cn and tn by ref so all
            // writes join one transaction.
            SqlConnection cn = new SqlConnection(this.LoginInfo.ConnectionString);
            cn.Open();
            SqlTransaction tn;
            tn = cn.BeginTransaction();

            try
            {
                this.UpdateSeClaimMessageTable_V3(ref cn, ref tn, ref ds, claimResponseType);

                //*Create a Record*

                int success = 0;
                // Only regular claims get a TVR2008 record with amounts, ATB and STB data;
                // preassessments take the branch below.
                if (preassessment == false)
                {
                    // highCostResetDate stays at DateTime's default value unless the reset flag is
                    // set.
                    DateTime highCostResetDate = new DateTime();

                    // A DBNull HighCostResetFlag counts as false.
                    if (Functions.NotDBNullBool(ds.Tables["SeClaimMessage"].Rows[0]["HighCostResetFlag"]))
                    {
                        // The reset date is the first treatment's date moved to 00:01, so a
                        // treatment at 14:30 yields 00:01 on that same day, and the journal text
                        // gets its short date form.
                        highCostResetDate = (DateTime)ds.Tables["SeClaimMessageTreatments"].Rows[0]["treatmentDate"];
                        highCostResetDate = new DateTime(highCostResetDate.Year, highCostResetDate.Month, highCostResetDate.Day, 0, 1, 0);
                        journalTVR = "Ersättningsperiod påbörjad, Datum " + highCostResetDate.ToShortDateString();
                    }

                    success = record.CreateSeTVR2008Record(ref cn, ref tn, journalDS, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, (int)ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"], claimAmount, highCostResetDate, journalTVR, 0, Functions.NotDBNullInt(ds.Tables["SeClaimMessage"].Rows[0]["ATBUsageCount"]), atbAmount, stbAmount);
                }
                else
                {
                    // A preassessment record takes no claim amount, TVR text, ATB or STB values.
                    success = record.CreateSePreassessmentRecord(ref cn, ref tn, journalDS, employeeLicenseID, businessLicenseID, customerID, recordTextPatient, userID, (int)ds.Tables["SeClaimMessage"].Rows[0]["SeClaimMessageID"]);

                }

                if (success != 0)
                {
                    tn.Commit();
                }
                else
                {
                    tn.Rollback();
                }


                return ds;
            }
            catch (Exception ex)
            {
                // The transaction is rolled back before the exception is translated. A SOAP
                // fault's detail text becomes the message, and any other exception, OpusException
                // included, is wrapped as ServerGeneral.
                tn.Rollback();
                OpusException innerEx = null;
                if (ex.GetType() == typeof(WebException))
                    innerEx = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                else if (ex.GetType() == typeof(SoapException))
                {
                    SoapException soapEx = (SoapException)ex;
                    innerEx = new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, soapEx);
                }
                else
                    innerEx = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);

                throw innerEx;
            }
            finally
            {
                // Closing the connection here runs after commit, rollback or any throw.
                cn.Close();
            }
        }

        /// <summary>
        /// Saves only the claim message update from validation, with no record, and commits unless
        /// an exception is thrown.
        /// </summary>
        public DataSet SaveClaimRequest_V3(DataSet ds, ValidateClaimResponse3Type claimResponseType)
        {
            if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                return ds;

            SqlConnection cn = new SqlConnection(this.LoginInfo.ConnectionString);
            cn.Open();
            SqlTransaction tn;
            tn = cn.BeginTransaction();

            try
            {
                this.UpdateSeClaimMessageTable_V3(ref cn, ref tn, ref ds, claimResponseType);
                tn.Commit();


                return ds;
            }
            catch (Exception ex)
            {
                tn.Rollback();
                OpusException innerEx = null;
                if (ex.GetType() == typeof(WebException))
                    innerEx = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                else if (ex.GetType() == typeof(SoapException))
                {
                    SoapException soapEx = (SoapException)ex;
                    innerEx = new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, soapEx);
                }
                else
                    innerEx = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);

                throw innerEx;
            }
            finally
            {
                cn.Close();
            }
        }



        /// <summary>
        /// Validates the claim, then saves it with a record, passing the DataSet by ref so the save
        /// sees the rows validation updated. The stbAmount parameter is left at its default of 0.
        /// With no message row, the DataSet is returned unchanged and the service is not called.
        /// </summary>
        public DataSet TandenValidateAndSaveClaimRequest_V3(string strUserSSN, int businessID, string organizationNo, DataSet ds, string country, string displayedPersonalNo, String euCertificate, String passportNo, int employeeLicenseID, int businessLicenseID, int customerID, int customerTVRID, string recordTextPatient, string recordTextTVR, int userID, decimal claimAmount, FKClaimMode claimMode, decimal atbAmount, bool preassessment)
        {
            try
            {
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                    return ds;

                ValidateClaimResponse3Type claimResponseType = this.TandenValidateClaimRequest_V3(strUserSSN, businessID, organizationNo, ref ds, country, displayedPersonalNo, euCertificate, passportNo, claimMode);

                return SaveClaimRequest_V3(ds, claimResponseType, employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextTVR, userID, claimAmount, atbAmount, preassessment);
            }
            catch (Exception ex)
            {
                OpusException innerEx = null;
                if (ex.GetType() == typeof(WebException))
                    innerEx = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                else if (ex.GetType() == typeof(SoapException))
                {
                    SoapException soapEx = (SoapException)ex;
                    innerEx = new OpusException(soapEx.Detail.InnerText, OpusExceptionType.ServerGeneral, soapEx);
                }
                else if (ex.GetType() == typeof(OpusException))
                    innerEx = (OpusException)ex;
                else
                    innerEx = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);

                // Exceptions from either step are rethrown as OpusException; one that already is
                // an OpusException passes through unchanged.
                throw innerEx;
            }
        }
    }
}
