// Members moved unchanged out of TandenFacade.5.cs (s5-tanC): they wait for names or members that stand nowhere yet; the csproj line names what.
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
        /// Checks a patient against the dental service and saves eligibility, high-cost, ATB and
        /// STB data on the patient. When the stored check is under 24 hours old and override24 is
        /// false, it makes no service call and returns the stored patient data instead. Returns an
        /// empty DSSeTVR2008 when VerifyData_V8 rejects the input.
        /// </summary>
        public DataSet TandenCheckPatient_V8(string strUserSSN, int businessID, string clinicID, int patientActorID, string patientIdentity, ForeignIdentityType foreignIdentityType, ItemChoiceType1 identityType, string orgNo, bool override24)
        {
            DSSeTVR2008 ds = new DSSeTVR2008();
            OPUS.DataAccess.Dental.TandenV8.TandenService ws = null;
            OPUS.DataAccess.Dental.TandenV8.CheckPatientRequest7Type CaseData = null;
            OPUS.DataAccess.Dental.TandenV8.CheckPatientResponse7Type response = null;
            OPUS.DataAccess.Dental.TandenV8.ResponseType errResponse = null;
            OpusException opusEx = null;
            DataSet extDentalCareContracts = null;

            // When the organization number or user check fails, the caller gets an empty dataset
            // and no exception, so callers must treat an empty SeFKPatientActor table as "not
            // checked".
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

                // The certificate is chosen per business, so requests from different businesses
                // are signed with different client certificates.
                ws.ClientCertificates.Add(this.GetTandenCertificate_V8(businessID));

                // hämta DentalCardContract i Opus
                extDentalCareContracts = fetcher.GetExternalClinicContractsByPatientID(patientActorID);

                // A foreign identity is sent as a structured ForeignIdentityType, and every other
                // kind is sent as the plain identity string in the same Item slot.
                if (identityType == ItemChoiceType1.foreignidentitynumber)
                {
                    CaseData.Item = foreignIdentityType;
                }
                else
                {
                    CaseData.Item = patientIdentity;
                }

                // Dashes and spaces are removed from the organization number, so "556677-8899" or
                // "556677 8899" is sent as "5566778899".
                CaseData.organizationnumber = orgNo.Replace("-", "");
                CaseData.organizationnumber = CaseData.organizationnumber.Replace(" ", "");
                CaseData.clinicid = clinicID;
                CaseData.productname = this._productname;
                CaseData.validrequestjustification = ValidRequestJustificationType.X;
                CaseData.requestid = System.Guid.NewGuid().ToString();
                CaseData.userid = strUserSSN.Replace("-", "");
                CaseData.vendorname = this._vendorname;
                CaseData.versionnumber = this._productVersion;
                CaseData.shsinvokedinterface = RequestTypeShsinvokedinterface.CheckPatientv7.ToString();

                // check if our values are old and must be updated
                // or if dentist wants to override the 24 hour old-rule
                if (fetcher.GetCheckPatientDate_V3(patientActorID) < DateTime.Now.AddHours(-24) || override24 == true)
                {
                    errResponse = ws.FKTVCheckPatientv7(CaseData);
                }
                else
                {
                    // get data from Opus and return dataset
                    return fetcher.GetSeFKPatientByActorID_V3(patientActorID);                    
                }

                // The service reports errors as an ErrorResponseType value rather than a fault.
                // That value is turned into an exception here and thrown only after the catch
                // block, so it does not get wrapped a second time.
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
                // The exact type is compared, so subclasses of WebException or SoapException fall
                // through to the generic ServerGeneral wrapping.
                if (ex.GetType() == typeof(WebException))
                {
                    throw new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                }
                if (ex.GetType() == typeof(SoapException))
                {
                    // does exception represent patient without ATB
                    int errno = GetFirstErrorMessageCode_V8((SoapException)ex);
                    // Error code 221 is not treated as a failure. An empty patient response dated
                    // today is built instead, and execution carries on to save that row.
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

                    patient.RecordMessageStartTreatment = 0;
                    patient.RecordMessageHighCost = 0;
                    patient.EligibilityStatus = response.eligble;
                    patient.HighCostAmount = response.highcostdetails.amount;
                    patient.HighCostEndDate = response.highcostdetails.enddate;
                    patient.HighCostStartDate = response.highcostdetails.startdate;

                    patient.LastCheckedDate = DateTime.Now;
                    patient.LastTreatmentDate = response.highcostdetails.lasttreatmentdate;
                    // A request id equal to the empty Guid
                    // ("00000000-0000-0000-0000-000000000000") marks the patient as not
                    // registered.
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
                    // The defaults cover one period from 1 July of the current year to 30 June of
                    // the next. Called on 15 March 2024, that gives 2024-07-01 to 2025-06-30. ATB
                    // periods in the response overwrite them.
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
                        // With two or more periods, only the first two are read. Period 1 is
                        // always the one with the earlier start date, and equal start dates keep
                        // the array order.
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
                            
                            // An empty amount string leaves the default of 0. A non-numeric string
                            // makes Convert.ToDecimal throw, and the catch block rethrows that.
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
                        // Convert.ToDecimal parses with the current culture, so the decimal
                        // separator in the service's string has to match the server's culture.
                        patient.StbAmountAvailable = Convert.ToDecimal(response.stbamountavailable);
                    }

                    TandenModifier modifier = new TandenModifier();
                    modifier.LoginInfo = this.LoginInfo;

                    if (response.preassessmentstb != null)
                    {
                        patient.StbValidFrom = response.preassessmentstb.validfrom;
                        patient.StbValidTo = response.preassessmentstb.validto;
                        patient.PatientStbId = response.preassessmentstb.pastbid;
                    }

                    // The commentary lines are joined, each ending with a newline. When there is
                    // no commentary, the column is set to null rather than to an empty string.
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
                    

                    // The row is added before the contract update so the update call below can
                    // find it in the dataset.
                    ds.SeFKPatientActor.Rows.Add(patient);

                    // Uppdatera tandvårdskontrakat
                    if (response.subscription != null)
                    {
                        // A subscription in the response is written over the contract data. When
                        // there is none but the clinic holds external contracts, those contracts
                        // are deleted so the clinic data follows the service.
                        this.UpdateDentalCareContractInfo_V8(response.subscription, patientActorID, response.organizationnumber);
                    }
                    else if (extDentalCareContracts.Tables["SeDentalcareContract"].Rows.Count > 0) // if FK has no contract but Opus has external contract remove it!
                    {
                        modifier.DeleteExternalDentalContractByPatient(patientActorID);
                    }

                    // uppdatera alla kolumner med FK i aktuell patient
                    if (ds.Tables.Contains("SeFkPatientActor") && ds.Tables["SeFkPatientActor"].Rows.Count > 0)
                    {
                        // The dataset returned from the update replaces the local one, so the
                        // caller receives whatever that update writes back.
                        ds = (DSSeTVR2008)(modifier.UpdateSeFkPatientActor_V3(ds));
                    }
                }

                return ds;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
    }
}
