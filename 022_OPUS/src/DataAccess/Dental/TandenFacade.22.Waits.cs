// Members moved unchanged out of TandenFacade.22.cs (s5-tanC): they wait for names or members that stand nowhere yet; the csproj line names what.
    using System;
    using System.Data;
    using System.Collections.Generic;
    using System.Text;
    using System.Security.Cryptography.X509Certificates;
    using OPUS.General;
    using OPUS.DataAccess.Dental;
    using OPUS.Crypto;
    using Convert = System.Convert;
    using System.Text.RegularExpressions;
    using System.Net;
    using OPUS.DataAccess.Dental.TandenV6;
    using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;
    using System.Data.SqlClient;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        public DataSet TandenCheckPatient_V6(string strUserSSN, int businessID, string clinicID, int patientActorID, string patientIdentity, ItemChoiceType1 identityType, string orgNo, bool override24)
        {
            DSSeTVR2008 ds = new DSSeTVR2008();
            TandenFetcher tf;

            TandenService ts = null;
            CheckPatientRequest6Type cp = null;
            CheckPatientResponse6Type cpr = null;
            ResponseType rt = null;
            ErrorResponseType er = null;
            OpusException oex = null;
            DataSet dsContracts = null;
            // When VerifyData_V6 rejects the organisation and user data, an empty dataset is
            // returned and the service is never called.
            if (!VerifyData_V6(orgNo, strUserSSN, "33399699", "193801033907"))
                return ds;

            try
            {
                 tf = new TandenFetcher();
                tf.LoginInfo = LoginInfo;
                ts = new TandenService(UrlEndpoint, WSDefaultTimeout);
                cp = new CheckPatientRequest6Type();
                ts.ClientCertificates.Add(GetTandenCertificate_V6(businessID)); //<-- certificate handling         


                dsContracts = tf.GetExternalClinicContractsByPatientID(patientActorID);

                cp.ItemElementName = identityType;
                cp.Item = patientIdentity;
                // Hyphens and spaces are removed from the organisation number before it is sent;
                // for example "556677-8899" becomes "5566778899".
                cp.organizationnumber = orgNo.Replace("-", "");
                cp.organizationnumber = cp.organizationnumber.Replace(" ", "");
                cp.clinicid = clinicID;
                cp.productname = _productname;
                cp.requestid = Guid.NewGuid().ToString();
                cp.userid = strUserSSN.Replace("-", "");
                cp.vendorname = _vendorname;
                cp.versionnumber = _productVersion;
                cp.shsinvokedinterface = RequestTypeShsinvokedinterface.CheckPatientv6.ToString();

                // The stored check result is reused when the last check is under 24 hours old;
                // override24 forces a new call to the service regardless of age.
                if (tf.GetCheckPatientDate_V3(patientActorID) < DateTime.Now.AddHours(-24) || override24)
                    rt = ts.FKTVCheckPatientv6(cp);
                else //RecentChekcPatientResponse is not older than 24hours
                {
                    return tf.GetSeFKPatientByActorID_V3(patientActorID);
                }

                if (rt == null)
                {
                    oex = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else
                {
                    if (rt.GetType() == typeof(ErrorResponseType))
                    {
                        er = (ErrorResponseType)rt;
                        oex = GetOpusException_V6(er, true);
                    }
                }
            }
            catch (Exception ex)
            {
                if (ex.GetType() == typeof(WebException))
                    throw new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    // Error code 221 is not treated as a failure here: a placeholder response is
                    // built instead, so the patient still gets a row saved with default values.
                    if (GetFirstErrorMessageCode_V6((System.Web.Services.Protocols.SoapException)ex) == 221) //no contract. Return info dataset
                    {
                        rt = GetEmptyPatientResponseType_V6(DateTime.Today, orgNo);
                    }
                    else
                        throw GetOpusException_V6((System.Web.Services.Protocols.SoapException)ex, true);
                }
                else if (ex.GetType() == typeof(OpusException))
                    throw (OpusException)ex;
                else
                    throw new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
            }
            // Error responses are turned into exceptions inside the try block but thrown only
            // here, so they are not rewrapped by the catch above.
            if (oex != null)
            {
                throw oex;
            }

            try
            {
                cpr = (CheckPatientResponse6Type)rt;
                if (cpr != null)
                {
                    DSSeTVR2008.SeFKPatientActorRow row = (DSSeTVR2008.SeFKPatientActorRow)ds.SeFKPatientActor.NewRow();
                    //fill in all the info from insurer            
                    row.PatientActorID = patientActorID;
                    row.RecordMessageStartTreatment = 0;
                    row.RecordMessageHighCost = 0;

                    row.EligibilityStatus = cpr.eligble;
                    row.HighCostAmount = cpr.highcostdetails.amount;
                    row.HighCostEndDate = cpr.highcostdetails.enddate;
                    row.HighCostStartDate = cpr.highcostdetails.startdate;
                    row.LastCheckedDate = DateTime.Now;

                    row.LastTreatmentDate = cpr.highcostdetails.lasttreatmentdate;

                    // An all-zero request id in the response, as in the placeholder built for
                    // error 221, marks the patient as not registered with the insurer.
                    if (cpr.requestid == Guid.Empty.ToString())
                        row.FKRegistered = false;
                    else
                        row.FKRegistered = true;

                    // These defaults cover a period from 1 July this year to 30 June next year,
                    // marked as used with a zero amount; they stay in place when the response has
                    // no periods. For example, on 15 March 2024 the defaults are 2024-07-01 to
                    // 2025-06-30.
                    row.Amount1 = 0;
                    row.Amount2 = 0;
                    row.StartDate1 = new DateTime(DateTime.Today.Year, 7, 1);
                    row.StartDate2 = new DateTime(DateTime.Today.Year, 7, 1);
                    row.EndDate1 = new DateTime(DateTime.Today.Year + 1, 6, 30);
                    row.EndDate2 = new DateTime(DateTime.Today.Year + 1, 6, 30);
                    row.Used1 = true;
                    row.Used2 = true;

                    TandenModifier tmdf = new TandenModifier();
                    tmdf.LoginInfo = LoginInfo;
                    if (cpr.atb != null)
                    {
                        ATBType[] tArr = cpr.atb;
                        // With two or more subsidy periods, only the first two are used: the one
                        // with the earlier start date goes to the *1 columns and the other to the
                        // *2 columns. With equal start dates, index 0 is treated as primary.
                        if (tArr.Length > 1)
                        {
                            DateTime tmp1 = tArr[0].startdate;
                            DateTime tmp2 = tArr[1].startdate;
                            int primInd;
                            int subInd;

                            if (tmp1 > tmp2)
                            {
                                primInd = 1;
                                subInd = 0;
                            }
                            else
                            {
                                primInd = 0;
                                subInd = 1;
                            }
                            // An empty amount string leaves the zero default in place instead of
                            // failing in Convert.ToDecimal.
                            if (tArr[primInd].amount.Length > 0) { row.Amount1 = Convert.ToDecimal(tArr[primInd].amount); }
                            row.EndDate1 = tArr[primInd].enddate;
                            row.StartDate1 = tArr[primInd].startdate;
                            row.Used1 = tArr[primInd].used;
                            if (tArr[subInd].amount.Length > 0) { row.Amount2 = Convert.ToDecimal(tArr[subInd].amount); }
                            row.EndDate2 = tArr[subInd].enddate;
                            row.StartDate2 = tArr[subInd].startdate;
                            row.Used2 = tArr[subInd].used;
                        }
                        else if (tArr.Length == 1)
                        {
                            if (tArr[0].amount.Length > 0) { row.Amount1 = Convert.ToDecimal(tArr[0].amount); }
                            row.EndDate1 = tArr[0].enddate;
                            row.StartDate1 = tArr[0].startdate;
                            row.Used1 = tArr[0].used;
                        }
                    }
                    if (cpr.stbamountavailable != null)
                    {
                        row.StbAmountAvailable = Convert.ToDecimal(cpr.stbamountavailable);
                    }
                    if (cpr.preassessmentstb != null)
                    {
                        row.StbValidFrom = cpr.preassessmentstb.validfrom;
                        row.StbValidTo = cpr.preassessmentstb.validto;
                        row.PatientStbId = cpr.preassessmentstb.pastbid;
                    }
                    // Comment entries are joined with one line break after each; with no comments
                    // the field is set to null rather than to an empty string.
                    if (cpr.commentary != null && cpr.commentary.Length > 0)
                    {
                        row.FKCommentary = string.Empty;
                        for (int i = 0; i < cpr.commentary.Length; ++i)
                        {
                            row.FKCommentary = row.FKCommentary + cpr.commentary[i].commentary + Environment.NewLine;
                        }
                    }
                    else
                        row.FKCommentary = null;

                    ds.SeFKPatientActor.Rows.Add(row);
                    // A subscription in the response is saved as the patient's contract. When
                    // there is none, any external contract already stored for the patient is
                    // deleted, so the local data follows the insurer's answer.
                    if (cpr.subscription != null) //save Dental contract
                    {
                        UpdateDentalCareContractInfo_V6(cpr.subscription, patientActorID, cpr.organizationnumber);
                    }
                    else if (dsContracts.Tables["SeDentalcareContract"].Rows.Count > 0)
                    {
                        tmdf.DeleteExternalDentalContractByPatient(patientActorID);
                    }

                    // The row is saved only when one was added; the saved dataset returned by the
                    // update is the one returned to the caller.
                    if (ds.Tables.Contains("SeFkPatientActor") && ds.Tables["SeFkPatientActor"].Rows.Count > 0)
                        ds = (DSSeTVR2008)tmdf.UpdateSeFkPatientActor_V3(ds);
                }

                return ds;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        public DataSet TandenCheckPatient_V6(string strUserSSN, int businessID, string clinicID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCetrificate, string passportNumber, bool override24)
        {
            ItemChoiceType1 identityType = ItemChoiceType1.socialsecuritynumber;
            string patientIdentity = GetPatientIdentity_V6(patientActorID, ref identityType, country, displayedPersonalNo, euCetrificate, passportNumber);
            return TandenCheckPatient_V6(strUserSSN, businessID, clinicID, patientActorID, patientIdentity, identityType, orgNo, override24);
        }

        public DataSet TandenCheckPatients_V6(string strUserSSN, int businessID, string clinicID, string orgNo, DataSet ds,
                      string tableName,
                      string columnNamePatientActorID,
                      string columnNameCountry,
                      string columnNameDisplayedPersonalNo,
                      string columnNameEuCertificate,
                      string columnNamePassportNo)
        {
            int patientActorID;
            string country;
            string displayedPersonalNo;
            string euCertificate;
            string passportNo;
            ItemChoiceType1 identityType;
            string patientIdentity;
            DataSet retDs;
            DataSet mainDs = new DataSet();
            // Each patient is checked on its own and any failure is swallowed, so one bad row does
            // not stop the batch; patients that fail simply have no rows in the merged result.
            foreach (DataRow row in ds.Tables[tableName].Rows)
            {
                try
                {
                    patientActorID = (int)row[columnNamePatientActorID];
                    country = row[columnNameCountry].ToString();
                    displayedPersonalNo = row[columnNameDisplayedPersonalNo].ToString();
                    euCertificate = row[columnNameEuCertificate].ToString();
                    passportNo = row[columnNamePassportNo].ToString();

                    // The starting value is overwritten by the identity lookup, which always sets
                    // the type.
                    identityType = ItemChoiceType1.socialsecuritynumber;
                    patientIdentity = GetPatientIdentity_V6(patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

                    retDs = TandenCheckPatient_V6(strUserSSN, businessID, clinicID, patientActorID, patientIdentity, identityType, orgNo, false);
                    mainDs.Merge(retDs);
                }
                catch (Exception)
                {
                }

            }

            return mainDs;
        }
    }
}
