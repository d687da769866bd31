/*
 * Checks and registers dental patients against the V7 Tanden web service and stores what it
 * returns. A core identity routine picks either a Swedish personal number or a foreign identifier,
 * and thin overloads map its choice onto each generated choice enum. TandenCheckPatient_V7 builds
 * a check request and skips the service call if the patient was checked within 24 hours, unless
 * told to override. Otherwise it calls the service, turns failures into OpusException, copies
 * eligibility, high-cost and period data into one SeFKPatientActor row, syncs the patient's care
 * contracts and saves the row. A batch variant and a convenience overload feed it, and a separate
 * method registers a patient and returns the receipt.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Data;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using System.Text.RegularExpressions;
using System.Security.Cryptography.X509Certificates;
using System.Net;
using System.Web.Services.Protocols;
using OPUS.Data.Dental;
using DSSeTVR2008 = OPUS.BusinessLogic.Migrated.OPUS.Data.Dental.DSSeTVR2008;
using OPUS.Main;
using OPUS.General;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.Data;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Each enum-specific overload delegates to the ItemChoiceType overload below and
        /// translates its answer: foreignidentitynumber maps to the same member of the target enum,
        /// and any other value maps to socialsecuritynumber. The returned identity string is passed
        /// through unchanged.
        /// </summary>
        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType1 identityType1,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // This starting value is replaced, because the core overload assigns the ref parameter
            // before any branch.
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string patientIdentity = GetPatientIdentity_V7(
                    patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType1 = ItemChoiceType1.foreignidentitynumber;
            }
            else
            {
                identityType1 = ItemChoiceType1.socialsecuritynumber;
            }
            return patientIdentity;
        }

        /// <summary>
        /// Same translation as the ItemChoiceType1 overload, for ItemChoiceType3.
        /// </summary>
        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType3 identityType3,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string patientIdentity = GetPatientIdentity_V7(
                    patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType3 = ItemChoiceType3.foreignidentitynumber;
            }
            else
            {
                identityType3 = ItemChoiceType3.socialsecuritynumber;
            }
            return patientIdentity;
        }

        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType4 identityType4,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string patientIdentity = GetPatientIdentity_V7(
                    patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType4 = ItemChoiceType4.foreignidentitynumber;
            }
            else
            {
                identityType4 = ItemChoiceType4.socialsecuritynumber;
            }
            return patientIdentity;
        }

        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType5 identityType5,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string patientIdentity = GetPatientIdentity_V7(
                    patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType5 = ItemChoiceType5.foreignidentitynumber;
            }
            else
            {
                identityType5 = ItemChoiceType5.socialsecuritynumber;
            }
            return patientIdentity;
        }

        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType6 identityType6,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string patientIdentity = GetPatientIdentity_V7(
                    patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType6 = ItemChoiceType6.foreignidentitynumber;
            }
            else
            {
                identityType6 = ItemChoiceType6.socialsecuritynumber;
            }
            return patientIdentity;
        }

        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType7 identityType7,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string patientIdentity = GetPatientIdentity_V7(
                    patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType7 = ItemChoiceType7.foreignidentitynumber;
            }
            else
            {
                identityType7 = ItemChoiceType7.socialsecuritynumber;
            }
            return patientIdentity;
        }

        /// <summary>
        /// Core identity choice. The ref parameter is set to foreignidentitynumber first and is
        /// switched to socialsecuritynumber only on the Swedish-number path, so every other path
        /// and the catch report a foreign identity.
        /// </summary>
        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType identityType, 
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // Hämta patientens identitet för specificering i CheckPatient.
            // Om patienten har ett utländsk personnr används EU-nr, alternativt passnr.
            try
            {
                // Accepts digits, at most one hyphen, then more digits, so a value must have at
                // least two digits. For example, 19121212-1212 matches, while 323.232/23 fails on
                // the dot and slash.
                Regex rgx = new Regex("^[0-9]+[-]?[0-9]+$"); // since personalNo can sometimes contain 323.232/23 create a bad validation
                identityType = ItemChoiceType.foreignidentitynumber;

                // An empty country is treated like SE, so patients with no recorded country still
                // get the Swedish-number path.
                if (country == "" || country == "SE")
                {
                    // Both the SSN check and the pattern must pass. For 19121212-1212 the method
                    // returns 191212121212 with socialsecuritynumber; a number that fails either
                    // test falls through to the foreign identifiers.
                    if (Functions.IsSwedishSSNValid(displayedPersonalNo) && rgx.IsMatch(displayedPersonalNo))
                    {
                        identityType = ItemChoiceType.socialsecuritynumber;
                        return displayedPersonalNo.Replace("-", "");
                    }
                    else
                    {
                        // Foreign fallback: the EU certificate wins when it is non-empty,
                        // otherwise the passport number is returned, even if that is empty too.
                        if (euCertificate.Length > 0)
                        {
                            return euCertificate;
                        }
                        else
                        {
                            return passportNo;
                        }
                    }
                }
                else
                {
                    if (euCertificate.Length > 0)
                    {
                        return euCertificate;
                    }
                    else
                    {
                        return passportNo;
                    }
                }
            }
            catch
            {
                // Any exception, such as a null euCertificate failing on Length, yields an empty
                // identity with the type left as foreignidentitynumber.
                return "";
            }
        }

        /// <summary>
        /// Returns either the stored patient data (recent check, no override) or a freshly built
        /// DSSeTVR2008 whose single SeFKPatientActor row has been saved. Errors from the service,
        /// the network or mapping surface as OpusException.
        /// </summary>
        public DataSet TandenCheckPatient_V7(string strUserSSN, int businessID, string clinicID, int patientActorID, string patientIdentity, ItemChoiceType1 identityType, string orgNo, bool override24)
        {
            // NY - 20161018
            if (!VerifyData_V7(orgNo, strUserSSN, "33399699", "190001010000"))
            {
                // When VerifyData_V7 reports false, an empty typed set is returned and the service
                // is never called.
                return new DSSeTVR2008();
            }
            
            TandenFetcher tf;

            DSSeTVR2008 dsResult = new DSSeTVR2008();
            TandenService CheckPatientQueryService = null;
            CheckPatientRequest6Type CheckPatientRequest = null;
            CheckPatientResponse6Type CheckPatientResponse = null;
            ResponseType ResponseEntity = null;
            OpusException OpusException = null;
            DataSet dataSetExternalClinicContract = null;

            try
            {
                tf = new TandenFetcher();
                tf.LoginInfo = LoginInfo;
                // The service client is built from the facade's UrlEndpoint and WSDefaultTimeout.
                // The certificate added next is chosen by businessID, so each business
                // authenticates with its own certificate.
                CheckPatientQueryService = new TandenService(UrlEndpoint, WSDefaultTimeout);
                CheckPatientRequest = new CheckPatientRequest6Type();

                CheckPatientQueryService.ClientCertificates.Add(GetTandenCertificate_V7(businessID));

                // Kolla om det finns något ändamålsenlig kontrakt på patienten (ev. till annan klinik) som förändrar basataxan
                dataSetExternalClinicContract = tf.GetExternalClinicContractsByPatientID(patientActorID);
                
                #region **** CheckPatientRequest6Type ****
                // ItemElementName tells the serializer which element Item is written as, so the
                // identity string and its type must come from the same GetPatientIdentity_V7 call.
                CheckPatientRequest.ItemElementName = identityType;
                CheckPatientRequest.Item = patientIdentity;
                // Hyphens and then spaces are removed, e.g. 556677-8899 becomes 5566778899.
                CheckPatientRequest.organizationnumber = orgNo.Replace("-", "");
                CheckPatientRequest.organizationnumber = CheckPatientRequest.organizationnumber.Replace(" ", "");
                CheckPatientRequest.clinicid = clinicID;
                CheckPatientRequest.productname = _productname;
                // A fresh GUID per request, so repeated checks of one patient are never sent with
                // the same id.
                CheckPatientRequest.requestid = Guid.NewGuid().ToString();
                CheckPatientRequest.userid = strUserSSN.Replace("-", "");
                CheckPatientRequest.vendorname = _vendorname;
                CheckPatientRequest.versionnumber = _productVersion;
                CheckPatientRequest.shsinvokedinterface = RequestTypeShsinvokedinterface.CheckPatientv6.ToString();
                #endregion
                // Kontrollera om 24timmar har gått sedan sista kollningen av patienten
                if (tf.GetCheckPatientDate_V3(patientActorID) >= DateTime.Now.AddHours(-24) && !override24)
                {
                    // Om mindre än 24 timmar har gått, returnera innehållet i databasen
                    return tf.GetSeFKPatientByActorID_V3(patientActorID);
                }
                
                // Reached only when the last stored check is older than 24 hours or override24 is
                // true. On the other path the request was built and the certificate loaded, but
                // the cached rows were returned without a call.
                ResponseEntity = CheckPatientQueryService.FKTVCheckPatientv6(CheckPatientRequest);

                #region **** Handle Errors ****
                // A null reply or an ErrorResponseType reply is not thrown here. The exception is
                // stored and thrown after the try/catch, once any exception from the call itself
                // has been handled.
                if (ResponseEntity == null)
                {
                    OpusException = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (ResponseEntity.GetType() == typeof(ErrorResponseType))
                {
                    OpusException = GetOpusException_V7((ErrorResponseType)ResponseEntity, true);
                }
            }
            catch (Exception ex)
            {
                // Types are compared exactly with GetType(), so a subclass of WebException or
                // SoapException is not matched here and ends in the general ServerGeneral branch.
                if (ex.GetType() == typeof(WebException))
                {
                    throw new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                }
                else if (ex.GetType() == typeof(SoapException))
                {
                    // Fault code 221 is not treated as a failure. An empty response for today and
                    // orgNo replaces the missing one, so the method goes on to build and save a
                    // row.
                    if (GetFirstErrorMessageCode_V7((SoapException)ex) == 221)
                    {
                        // Det finns inga träffar på det personnumret, skapa ett tomt resultat (fakeResultat)
                        ResponseEntity = GetEmptyPatientResponseType_V7(DateTime.Today, orgNo);
                    }
                    else
                    {
                        // Every other SOAP fault is converted with its error table and thrown, so
                        // no row is written.
                        throw GetOpusException_V7((SoapException)ex, true);
                    }
                }
                else if (ex.GetType() == typeof(OpusException))
                {
                    // Denna skickas vidare
                    throw (OpusException)ex;
                }
                else
                {
                    // Any remaining exception is wrapped as ServerGeneral with the original kept
                    // as the inner exception.
                    throw new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }
            }
            if (OpusException != null)
            {
                throw OpusException;
            }
            #endregion
            
            try
            {
                // The cast expects CheckPatientResponse6Type. Any exception in this block, a
                // failing cast included, leaves through the catch below.
                CheckPatientResponse = (CheckPatientResponse6Type)ResponseEntity;
                if (CheckPatientResponse != null)
                {
                    #region **** DataRow ****
                    // One row per call. It is filled, added to dsResult and only then saved.
                    DSSeTVR2008.SeFKPatientActorRow row = (DSSeTVR2008.SeFKPatientActorRow)dsResult.SeFKPatientActor.NewRow();

                    row.PatientActorID = patientActorID;
                    // The record-message counters always start at zero for a fresh check.
                    row.RecordMessageStartTreatment = 0;
                    row.RecordMessageHighCost = 0;

                    row.EligibilityStatus = CheckPatientResponse.eligble;
                    row.HighCostAmount = CheckPatientResponse.highcostdetails.amount;
                    row.HighCostEndDate = CheckPatientResponse.highcostdetails.enddate; 
                    row.HighCostStartDate = CheckPatientResponse.highcostdetails.startdate;
                    row.LastCheckedDate = DateTime.Now;
                    row.LastTreatmentDate = CheckPatientResponse.highcostdetails.lasttreatmentdate;
                    // Kolla ifall patienten är FkRegistered
                    if (CheckPatientResponse.requestid == Guid.Empty.ToString())
                    {
                        // A request id equal to the text of Guid.Empty marks the patient as not
                        // registered. Any other value, including null, marks them as registered.
                        row.FKRegistered = false;
                    }
                    else
                    {
                        row.FKRegistered = true;
                    }

                    // Initiera variabler med standardvärden
                    row.Amount1 = Decimal.Zero;
                    // Defaults used when the response has no ATB periods. Both periods run from 1
                    // July of the current year to 30 June of the next, with zero amount and Used
                    // set to true.
                    row.Amount2 = Decimal.Zero;
                    row.StartDate1 = new DateTime(DateTime.Today.Year, 7, 1);
                    row.StartDate2 = new DateTime(DateTime.Today.Year, 7, 1);
                    row.EndDate1 = new DateTime(DateTime.Today.Year + 1, 6, 30);
                    row.EndDate2 = new DateTime(DateTime.Today.Year + 1, 6, 30);
                    row.Used1 = true;
                    row.Used2 = true;
                    #endregion

                    #region **** SeFKPatientActor ATB AND STB ****
                    if (CheckPatientResponse.atb != null)
                    {
                        OPUS.DataAccess.Dental.TandenV7.ATBType[] aTB = CheckPatientResponse.atb;
                        // A period
                        if (aTB.Length > 1)
                        {
                            // najs kod på work around för TND-1519 och TND-1520
                            DateTime date1 = aTB[0].startdate;
                            // With two or more entries only the first two are read, and the one
                            // with the earlier start date becomes period 1. For example, if aTB[0]
                            // starts after aTB[1], pos1 is 1 and pos2 is 0. Equal start dates keep
                            // array order.
                            DateTime date2 = aTB[1].startdate; 
                            int pos1; 
                            int pos2;
                            if (date1 > date2)
                            {
                                pos1 = 1;
                                pos2 = 0;
                            }
                            else
                            {
                                pos1 = 0;
                                pos2 = 1;
                            }
                            #region **** Period 1 ****
                            // A zero-length amount leaves the default zero in place instead of
                            // being converted.
                            if (aTB[pos1].amount.Length > 0)
                            {
                                row.Amount1 = Convert.ToDecimal(aTB[pos1].amount);
                            }
                            row.EndDate1 = aTB[pos1].enddate;
                            row.StartDate1 = aTB[pos1].startdate;
                            row.Used1 = aTB[pos1].used;
                            #endregion

                            #region **** Period 2 ****
                            if (aTB[pos2].amount.Length > 0)
                            {
                                row.Amount2 = Convert.ToDecimal(aTB[pos2].amount);
                            }
                            row.EndDate2 = aTB[pos2].enddate;
                            row.StartDate2 = aTB[pos2].startdate;
                            row.Used2 = aTB[pos2].used;
                            #endregion
                        }
                        else if (aTB.Length == 1)
                        {
                            #region **** Period 1 ****
                            // A single entry fills only period 1, so period 2 keeps its
                            // July-to-June defaults. An empty array leaves both periods at their
                            // defaults.
                            if (aTB[0].amount.Length > 0)
                            {
                                row.Amount1 = Convert.ToDecimal(aTB[0].amount);
                            }
                            row.EndDate1 = aTB[0].enddate;
                            row.StartDate1 = aTB[0].startdate;
                            row.Used1 = aTB[0].used;
                            #endregion
                        }
                    }
                    #endregion

                    #region **** SeFKPatientActor STB ****
                    if (CheckPatientResponse.stbamountavailable != null)
                    {
                        // A null value leaves StbAmountAvailable unset on the row.
                        row.StbAmountAvailable = Convert.ToDecimal(CheckPatientResponse.stbamountavailable);
                    }

                    #endregion

                    // The modifier created here handles both the contract deletion and the final
                    // save below.
                    TandenModifier tm = new TandenModifier();
                    tm.LoginInfo = LoginInfo;

                    #region **** PreassessmentInformation STB ****
                    if (CheckPatientResponse.preassessmentstb != null)
                    {
                        // STB validity and id are copied only when a preassessment is present;
                        // otherwise these columns stay unset.
                        row.StbValidFrom = CheckPatientResponse.preassessmentstb.validfrom;
                        row.StbValidTo = CheckPatientResponse.preassessmentstb.validto;
                        row.PatientStbId = CheckPatientResponse.preassessmentstb.pastbid;
                    }
                    #endregion

                    #region **** PatientCommentary ****
                    if (CheckPatientResponse.commentary != null && CheckPatientResponse.commentary.Length > 0)
                    {
                        // Each entry is appended with a trailing newline, so entries A and B give
                        // A, newline, B, newline. A null or empty list stores null instead of an
                        // empty string.
                        row.FKCommentary = string.Empty;
                        for (int i = 0; i < CheckPatientResponse.commentary.Length; i++)
                        {
                            row.FKCommentary += CheckPatientResponse.commentary[i].commentary + Environment.NewLine;
                        }
                    }
                    else
                    {
                        row.FKCommentary = null;
                    }
                    #endregion

                    #region **** Write SeFKPatientActor ****
                    dsResult.SeFKPatientActor.Rows.Add(row);
                    #endregion

                    #region **** Update SeDentalCareContract ****
                    // Uppdatera seDentalCareContract...
                    if (CheckPatientResponse.subscription != null)
                    {
                        // When the response carries a subscription, contracts are updated with the
                        // organization number from the response, not the orgNo sent in the
                        // request.
                        UpdateDentalCareContractInfo_V7(CheckPatientResponse.subscription, patientActorID, CheckPatientResponse.organizationnumber);
                    }
                    // ...eller radera "gamla" ändamålsenliga kontrakt som inte längre finns i Tanden
                    else if (dataSetExternalClinicContract.Tables["SeDentalcareContract"].Rows.Count > 0)
                    {
                        // With no subscription, the external contracts read before the call are
                        // deleted if there were any, so contracts that no longer exist in the
                        // service do not linger.
                        tm.DeleteExternalDentalContractByPatient(patientActorID);
                    }
                    #endregion

                    #region **** Save the data ****
                    if (dsResult.Tables.Contains("SeFkPatientActor") && dsResult.Tables["SeFkPatientActor"].Rows.Count > 0)
                    {
                        // The set returned by UpdateSeFkPatientActor_V3 replaces dsResult, so the
                        // caller gets what the save produced.
                        dsResult = (DSSeTVR2008)tm.UpdateSeFkPatientActor_V3(dsResult);
                    }
                    #endregion
                }
                return dsResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Checks every row of the named table with override24 false, so patients checked within
        /// the last 24 hours come from storage. Each result is merged into one DataSet. Column
        /// names are supplied by the caller, and the actor id column must hold a boxed int for the
        /// cast below.
        /// </summary>
        public DataSet TandenCheckPatients_V7(string strUserSSN, int businessID, string clinicID, string orgNo, DataSet ds, string tableName
            , string columnNamePatientActorID
            , string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            // sammansatt DataSet med resultat
            DataSet mergedDataSet = new DataSet();

            // loop på alla poster i inDataSet
            foreach (DataRow dataRow in ds.Tables[tableName].Rows)
            {
                // Exceptions are swallowed per row, so one failing patient contributes nothing and
                // the loop goes on with the next.
                try
                {
                    // Hämta data från underliggande record
                    int patientActorID = (int)dataRow[columnNamePatientActorID];
                    string country = dataRow[columnNameCountry].ToString();
                    string displayedPersonalNo = dataRow[columnNameDisplayedPersonalNo].ToString();
                    string euCertificate = dataRow[columnNameEuCertificate].ToString();
                    string passportNumber = dataRow[columnNamePassportNo].ToString();

                    // Kolla alla patienter med Tanden (patienter som inte finns i SeFkPatienter)
                    ItemChoiceType1 identityType = ItemChoiceType1.socialsecuritynumber;
                    string patientIdentity = GetPatientIdentity_V7(patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNumber);

                    // Ta reda på ev. nya basataxameddel
                    // Samtidigt tar funktionen hänsyn till tid mellan anrop - 24 timmar
                    // Om för lång tid sedan sist anropades Tanden anropas Tanden och en ny kollning av basataxan görs och basataxameddelandet sparas i databasen
                    DataSet dataSetResult = TandenCheckPatient_V7(strUserSSN, businessID, clinicID, patientActorID, patientIdentity, identityType, orgNo,false);
                    // Merge combines tables with the same name from each result into
                    // mergedDataSet.
                    mergedDataSet.Merge(dataSetResult);
                }
                catch (Exception)
                {
                    // Vi har valt att svälja exception eftersom man inte vill stoppa programmet och i Syrian fallet kommer dialogrutan att dyka upp flera gånger
                }
            }
            // Empty when the table has no rows or every check failed.
            return mergedDataSet;
        }

        /// <summary>
        /// Convenience overload. Note that orgNo comes before patientActorID here, unlike the
        /// overload it calls. It resolves the identity and forwards override24 unchanged.
        /// </summary>
        public DataSet TandenCheckPatient_V7(string strUserSSN, int businessID, string clinicID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCetrificate, string passportNumber, bool override24)
        {
            ItemChoiceType1 identityType = ItemChoiceType1.socialsecuritynumber;
            string patientIdentity = GetPatientIdentity_V7(patientActorID, ref identityType, country, displayedPersonalNo, euCetrificate, passportNumber);
            return TandenCheckPatient_V7(strUserSSN, businessID, clinicID, patientActorID, patientIdentity, identityType, orgNo, override24);
        }

        /// <summary>
        /// Registers a patient and returns a set with a ReceiptResponse table that holds at most
        /// one row.
        /// </summary>
        public DataSet TandenRegisterPatient_V7(int businessID, string strUserSSN, string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // NY - 20161018
            if (!VerifyData_V7(orgNo, strUserSSN, "33399699", "190001010000"))
            {
                // This early return has no ReceiptResponse table, unlike every later return.
                return new DataSet();
            }

            DataSet ResultSet = new DataSet();
            OpusException OpusException = null;

            ReceiptType ReceiptResponse = null;
            ResponseType ResponseEntity = null;

            try
            {
                ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
                string patientIdentity = GetPatientIdentity_V7(actorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

                TandenService QueryService = new TandenService(UrlEndpoint, WSDefaultTimeout);
                QueryService.ClientCertificates.Add(GetTandenCertificate_V7(businessID));
                RegisterPatientRequestType RequestType = new RegisterPatientRequestType();

                #region **** ResultSetStructure ****
                // Struktur receiptresponse
                ResultSet.Tables.Add(new DataTable("ReceiptResponse"));
                ResultSet.Tables["ReceiptResponse"].Columns.Add("RequestID", typeof(Guid));
                ResultSet.Tables["ReceiptResponse"].Columns.Add("OrganizationNumber", typeof(string));
                #endregion

                #region **** SetRequestTypeProperties ****
                RequestType.requestid = Guid.NewGuid().ToString();
                RequestType.surname = surname;
                RequestType.name = name;
                RequestType.birthdate = birthdate;
                RequestType.country = country;
                // The resolved identity always goes into foreignidentitynumber; the identity type
                // chosen above is not sent.
                RequestType.foreignidentitynumber = patientIdentity;
                RequestType.organizationnumber = orgNo.Replace("-", "");
                RequestType.organizationnumber = RequestType.organizationnumber.Replace(" ", "");
                RequestType.shsinvokedinterface = RequestTypeShsinvokedinterface.RegisterPatient.ToString();
                RequestType.userid = strUserSSN.Replace("-", "");
                RequestType.vendorname = _vendorname;
                RequestType.productname = _productname;
                RequestType.versionnumber = _productVersion;
                #endregion

                // A null reply makes GetType() below throw inside the try, so it reaches the catch
                // like any other failure.
                ResponseEntity = QueryService.FKTVRegisterPatient(RequestType);

                #region **** CheckResponseForErrors ****
                if (ResponseEntity.GetType() == typeof(ErrorResponseType))
                {
                    OpusException = GetOpusException_V7((ErrorResponseType)ResponseEntity, true);
                }
                #endregion
            }
            catch (Exception ex)
            {
                // Every exception in the block is converted by the single-argument
                // GetOpusException_V7 before being thrown.
                throw GetOpusException_V7(ex);
            }
            if (OpusException != null)
            {
                throw OpusException;
            }

            try
            {
                #region **** StoreReceiptInResultSet ****
                // Only a ReceiptType reply adds a row; any other non-error reply returns the empty
                // table.
                if (ResponseEntity.GetType() == typeof(ReceiptType))
                {
                    ReceiptResponse = (ReceiptType)ResponseEntity;
                    DataRow row = ResultSet.Tables["ReceiptResponse"].NewRow();
                    // The request id text must parse as a GUID; otherwise the constructor throws
                    // and the catch below passes the error on.
                    row["RequestID"] = new Guid(ReceiptResponse.requestid);
                    row["OrganizationNumber"] = ReceiptResponse.organizationnumber;
                    ResultSet.Tables["ReceiptResponse"].Rows.Add(row);
                }
                #endregion
                return ResultSet;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
