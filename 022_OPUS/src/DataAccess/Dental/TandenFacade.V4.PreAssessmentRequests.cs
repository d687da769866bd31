/*
 * Sends four kinds of request to the Tanden web service (a claim reversal, a pre-assessment claim,
 * a statistical visit and an STB pre-assessment) and records a receipt in the local claim data.
 * Each method reads its input from DataSet or DataRowView rows and fills a generated request type
 * with the shared _vendorname, _productname and _productVersion values. It then attaches the
 * business's client certificate and calls the service at UrlEndpoint with WSCriticalTimeout.
 * Transport and SOAP exceptions are wrapped into OpusException inside the catch, while a null
 * reply or an ErrorResponseType becomes an OpusException that is thrown after it. Only a
 * ReceiptType reply leads to rows being marked submitted and saved: the reversal hands its
 * still-open transaction back to the caller, the two pre-assessment methods commit their own, and
 * the statistical visit saves through StatisticalModifier.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Xml.Serialization;
using System.Web;
using System.Data.Common;
using System.Net;
using SqlClient = System.Data.SqlClient;

using OPUS.General;

using System.Runtime.Caching;

using OpusDataTableNamespace = OPUS.DataAccess.Dental.TandenV3;

using OPUS.DataAccess.Dental.TandenV4;
using Common = OPUS.DataAccess.Dental.TandenV4.Common;
using MessageType = OPUS.DataAccess.Dental.TandenV4.MessageType;

using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using OPUS.BusinessLogic.Helpers;

using TransferRootFolder = OPUS.General.FileSystem.TransferRootFolder;


namespace OPUS.DataAccess.Dental
{
    /// <summary>
    /// Facade class for bonus exchange with Tanden
    /// </summary>
    public partial class TandenFacade : OPUS.DataAccess.Base
    {
        /// <summary>
        /// Reverses a previously submitted claim using the first SEClaimMessage row of ds and
        /// returns the same ds. On success that row gets the receipt's RequestID, Submitted and
        /// SubmittedDate. sqlCon and trans are replaced by a newly opened connection and an
        /// uncommitted transaction holding the update, so the caller must commit or roll back and
        /// close them. A failed VerifyData_V4 check or an empty table returns ds at once and leaves
        /// both references as passed in.
        /// </summary>
        public DataSet TandenReverseAndSaveClaimRequest_V4(string strUserSSN, int businessID, string organizationNo, DataSet ds,
                                    ref SqlClient.SqlConnection sqlCon, ref SqlClient.SqlTransaction trans)
        {
            OpusException oppEx = null;
            ResponseType response = null;
            // Fixed literals are passed where TandenTestRoundTrip_V4 passes clinicID and
            // dentistID, so only the organization number and the user SSN come from the caller in
            // this check.
            if (!VerifyData_V4(organizationNo, strUserSSN, "12345678",
                "190001010000"))
                return ds;

            try
            {
                // Only row 0 is ever read; with no rows the method returns before any certificate
                // lookup or service call.
                if(ds.Tables["SEClaimMessage"].Rows.Count < 1)
                    return ds;

                ReverseClaimRequestType requestToSend = new ReverseClaimRequestType();

                TandenService service = new TandenService(this.UrlEndpoint, this.WSCriticalTimeout);

                // The certificate is chosen by businessID; any exception from fetching it is
                // raised inside the try and is wrapped by the catch below.
                service.ClientCertificates.Add(GetTandenCertificate_V4(businessID));


                DataRow row = null;

                row = ds.Tables["SEClaimMessage"].Rows[0];
                // A stored RequestID is reused as is. Otherwise a new Guid is generated and
                // written back to the row before the call, so the in-memory row carries the id
                // that is sent even when the call later fails.
                if (row["RequestID"] != DBNull.Value)
                {//If the claim already have an requestid, then use this requestid
                    requestToSend.requestid = row["RequestID"].ToString();
                }
                else//If not, then generate a new guid as requestid
                {
                    requestToSend.requestid = Guid.NewGuid().ToString();
                    row["RequestID"] = new Guid(requestToSend.requestid);
                }
                requestToSend.claimid = row["OriginalClaimID"].ToString();
                requestToSend.productname = _productname;
                requestToSend.versionnumber = _productVersion;
                // Dashes and then spaces are stripped, e.g. "556677-8899 " becomes "5566778899".
                requestToSend.organizationnumber = organizationNo.Replace("-", ""); //Clean up the organization number
                requestToSend.organizationnumber = requestToSend.organizationnumber.Replace(" ", ""); //Clean up the organization number
                requestToSend.clinicid = Functions.NotDBNullInt(row["ClinicID"]).ToString();
                requestToSend.vendorname = _vendorname;
                // Only dashes are removed from the user id; spaces are kept.
                requestToSend.userid = strUserSSN.Replace("-", ""); //Clean up userid
                requestToSend.shsinvokedinterface = RequestTypeShsinvokedinterface.ReverseClaimv2.ToString();

                response = service.FKTVReverseClaimv2(requestToSend);

                // The service reports failure either as null or as an ErrorResponseType. Both are
                // kept in oppEx and thrown only after the try block, so they never pass through
                // the catch's rewrapping.
                if (response == null)
                    oppEx = new OPUS.General.OpusException("The webservice returned null-value!", OpusExceptionType.WebService);

                else if (response.GetType() == typeof(ErrorResponseType))
                    oppEx = GetOpusException_V4((ErrorResponseType)response, true);

            }
            catch (Exception ex)
            {
                // Exception types are compared exactly with GetType(), so a subclass of
                // WebException or SoapException falls to the last branch and is wrapped with its
                // own Message. An OpusException is rethrown unchanged.
                OpusException oppEx2 = null;

                if (ex.GetType() == typeof(WebException))
                {
                    oppEx2 = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, ex);
                }
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    System.Web.Services.Protocols.SoapException sEx = (System.Web.Services.Protocols.SoapException)ex;
                    // The SOAP fault's Detail inner text becomes the message, and the original
                    // fault is kept as the inner exception.
                    oppEx2 = new OpusException(sEx.Detail.InnerText, OpusExceptionType.ServerGeneral, sEx);
                }
                else if (ex.GetType() == typeof(OpusException))
                    oppEx2 = (OpusException)ex;
                else
                    oppEx2 = new OpusException(ex.Message,
                                OpusExceptionType.ServerGeneral,
                                ex);

                throw oppEx2;

            }

            if (oppEx != null)
            {
                throw oppEx;
            }
            else
            {
                //After the Tanden request, do the mandatory commit:
                try
                {
                    // The cast treats any non-error reply as a ReceiptType; a reply of another
                    // type raises InvalidCastException, which the catch below handles like a save
                    // failure.
                    ReceiptType theResult = (ReceiptType)response;

                    // DataTableCollection falls back to a case-insensitive name match, so
                    // "SeClaimMessage" resolves to the same table as "SEClaimMessage" above.
                    DataRow row = ds.Tables["SeClaimMessage"].Rows[0];
                    
                    // The row's RequestID is overwritten with the id carried by the receipt.
                    row["RequestID"] = new Guid(theResult.requestid);
                    
                    row["Submitted"] = true;
                    row["SubmittedDate"] = DateTime.Now;

                    // Whatever connection and transaction the caller passed in are replaced here,
                    // not reused.
                    sqlCon = new SqlClient.SqlConnection(base.LoginInfo.ConnectionString);
                    sqlCon.Open();
                    trans = sqlCon.BeginTransaction();

                    // The update runs inside trans but is not committed here; the open transaction
                    // leaves the method through the ref parameters together with ds.
                    UpdateSeClaimMessageTable_V4(ref sqlCon, ref trans, ref ds);

                    return ds;
                }
                catch (Exception ex)
                {
                    // If trans is set when the save fails, it is rolled back, sqlCon is closed,
                    // and both references are nulled before the exception is rethrown, so the
                    // caller receives no open transaction.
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


        }

        /// <summary>
        /// Send PreAssessmentv3 Request and save claim
        /// </summary>
        /// <param name="displayedPersonalNo">An external identity when requesting with non-Swedish patient (slice one of the identity-types)</param>
        /// <param name="euCertificate">An external identity when requesting with non-Swedish patient (slice one of the identity-types)</param>
        /// <param name="passportNo">An external identity when requesting with non-Swedish patient (slice one of the identity-types)</param>
        public virtual Guid TandenPreAssessmentClaimRequest_V4(string strUserSSN, int businessID, string organizationNo, 
                                    ref DataSet ds,
                                    string country, string displayedPersonalNo, string euCertificate, string passportNo)

        {
            // Returns the request id as a Guid once a receipt has been saved. Returns Guid.Empty
            // when SEClaimMessage has no rows or the reply is neither an error nor a receipt.
            // Unlike the reversal, the save here commits and closes its own connection.
            PreAssessmentClaimRequest4Type requestToSend = new PreAssessmentClaimRequest4Type();
            
            OpusException oppEx = null;
            ResponseType response = null;

            try
            {
                // Guid.Empty is returned before any service call when there is no claim row.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                    return Guid.Empty;

                // GetPatientIdentity_V4 receives country and the three external identity arguments
                // and may switch identityType through its ref parameter. Its returned string goes
                // to Item and the chosen kind to ItemElementName, so both must come from this one
                // call.
                ItemChoiceType4 identityType = ItemChoiceType4.socialsecuritynumber; //Default is SSN

                TandenService service = new TandenService(this.UrlEndpoint, this.WSCriticalTimeout);

                service.ClientCertificates.Add(GetTandenCertificate_V4(businessID));

                DataRow mainRow = null;
                DataRow subRow = null;

                string itemIdentityStr = "";
                mainRow = ds.Tables["SEClaimMessage"].Rows[0];
                
                // The (int) cast unboxes, so PatientActor_ID must hold an Int32; DBNull or another
                // numeric type throws InvalidCastException, which the catch wraps.
                itemIdentityStr = GetPatientIdentity_V4((int)mainRow["PatientActor_ID"], ref identityType, 
                                                    country, displayedPersonalNo, euCertificate, passportNo);

                // The RequestID is reused or generated the same way as in the reversal, and the
                // same id is also sent as externalid below.
                if (mainRow["RequestID"] != DBNull.Value)
                {//If the claim already have an requestid, then use this requestid
                    requestToSend.requestid = mainRow["RequestID"].ToString();
                }
                else//If not, then generate a new guid as requestid
                {
                    requestToSend.requestid = Guid.NewGuid().ToString();
                    mainRow["RequestID"] = new Guid(requestToSend.requestid);
                }

                //Send request to Tanden:
                requestToSend.externalid = requestToSend.requestid; //The requestid will be returned at reception of the receipt!
                requestToSend.productname = _productname;
                requestToSend.versionnumber = _productVersion;
                requestToSend.organizationnumber = organizationNo.Replace("-", ""); //Clean up the organization number
                requestToSend.organizationnumber = requestToSend.organizationnumber.Replace(" ", ""); //Clean up the organization number
                requestToSend.clinicid = Functions.NotDBNullInt(mainRow["ClinicID"]).ToString();
                requestToSend.vendorname = _vendorname;
                requestToSend.userid = strUserSSN.Replace("-", ""); //Clean up userid
                // The dentist id is the provider's insurance number with dashes removed.
                requestToSend.dentistid = Functions.NotDBNullString(mainRow["ProviderSocialInsuranceNo"]).Replace("-", "");
                requestToSend.shsinvokedinterface = RequestTypeShsinvokedinterface.PreAssessmentClaimv4.ToString();
                requestToSend.ItemElementName = identityType; //or socialsecuritynumber
                requestToSend.Item = itemIdentityStr;
                requestToSend.reason = mainRow["PreAssessmentReason"].ToString();


                // One request treatment is built per SEClaimMessageTreatments row, in table order;
                // an empty table sends an empty array.
                requestToSend.treatment = new PreAssessmentClaimRequest4TypeTreatment[ds.Tables["SEClaimMessageTreatments"].Rows.Count];

                for (int i = 0; i < ds.Tables["SEClaimMessageTreatments"].Rows.Count; i++)
                {
                    subRow = ds.Tables["SEClaimMessageTreatments"].Rows[i];
                    requestToSend.treatment[i] = new PreAssessmentClaimRequest4TypeTreatment();
                    // itemid carries the row's Record_ID as a string.
                    requestToSend.treatment[i].itemid = Functions.NotDBNullInt(subRow["Record_ID"]).ToString();
                    // Diagnosis codes are left-padded with zeros to four characters, e.g. "21"
                    // becomes "0021"; codes of four or more characters pass unchanged.
                    requestToSend.treatment[i].diagnosis = Functions.NotDBNullString(subRow["DiagnosisCode"]).PadLeft(4, '0');

                    // When TreatmentCode is DBNull, the element's treatment stays unset instead of
                    // receiving a placeholder.
                    if (subRow["TreatmentCode"] != DBNull.Value)
                    {
                        requestToSend.treatment[i].treatment = Functions.NotDBNullString(subRow["TreatmentCode"]);
                    }

                    // A missing tooth is sent as "NA".
                    if (subRow["Tooth"] != DBNull.Value)
                    {
                        requestToSend.treatment[i].tooth = Functions.NotDBNullString(subRow["Tooth"]);

                    }
                    else
                    {
                        requestToSend.treatment[i].tooth = "NA";

                    }

                    // Position becomes "NA" when it is DBNull or an empty string; whitespace-only
                    // values are sent as they are.
                    if (subRow["Position"] != DBNull.Value)
                    {
                        if (subRow["Position"].ToString().Length != 0)
                        {
                            requestToSend.treatment[i].position = Functions.NotDBNullString(subRow["Position"]);
                        }
                        else
                        {
                            requestToSend.treatment[i].position = "NA";
                        }
                    }
                    else
                    {
                        requestToSend.treatment[i].position = "NA";
                    }

                    // Math.Round on a decimal rounds half to even, so 122.5 is sent as "122" and
                    // 123.5 as "124".
                    requestToSend.treatment[i].price = Math.Round(Functions.NotDBNullDecimal(subRow["Price"])).ToString();

                }

                response = service.FKTVPreAssessmentClaimv4(requestToSend);

                if (response == null)
                    oppEx = new OPUS.General.OpusException("The webservice returned null-value!", OpusExceptionType.WebService);

                else if (response.GetType() == typeof(ErrorResponseType))
                    oppEx = GetOpusException_V4((ErrorResponseType)response, true);

            }
            catch (Exception ex)
            {
                OpusException oppEx2 = null;

                if (ex.GetType() == typeof(WebException))
                {
                    oppEx2 = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, ex);
                }
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    System.Web.Services.Protocols.SoapException sEx = (System.Web.Services.Protocols.SoapException)ex;
                    oppEx2 = new OpusException(sEx.Detail.InnerText, OpusExceptionType.ServerGeneral, sEx);
                }
                else if (ex.GetType() == typeof(OpusException))
                    oppEx2 = (OpusException)ex;
                else
                    oppEx2 = new OpusException(ex.Message,
                                OpusExceptionType.ServerGeneral,
                                ex);

                throw oppEx2;

            }

            if (oppEx != null)
            {
                throw oppEx;
            }
            else
            {
                //After the Tanden request, do the mandatory commit:
                try
                {
                    // Only a ReceiptType reply is saved. Any other non-error reply returns
                    // Guid.Empty, though a newly generated RequestID already sits on the row of
                    // the ref ds.
                    if (response.GetType() == typeof(ReceiptType))
                    {
                        SqlClient.SqlTransaction trans = null;
                        SqlClient.SqlConnection sqlCon = null;
                        try
                        {
                            DataRow row = ds.Tables["SeClaimMessage"].Rows[0];

                            // PatientID stores the identity actually sent, which may be a foreign
                            // identity instead of an SSN.
                            row["PatientID"] = requestToSend.Item;
                            row["RequestID"] = requestToSend.requestid;
                            row["Submitted"] = true;
                            row["SubmittedDate"] = DateTime.Now;
                            row["PreAssessmentClaimStatus"] = (int)PreAssessmentClaimStatus.WaitingForApproval;

                            sqlCon = new SqlClient.SqlConnection(base.LoginInfo.ConnectionString);
                            sqlCon.Open();
                            trans = sqlCon.BeginTransaction();

                            // The update and the commit share this transaction; the finally block
                            // closes the connection after either commit or rollback.
                            UpdateSeClaimMessageTable_V4(ref sqlCon, ref trans, ref ds);

                            trans.Commit();

                            // The returned Guid is the request id that was sent and stored on the
                            // row.
                            return new Guid(requestToSend.requestid);
                        }
                        catch (Exception ex)
                        {
                            // Rollback runs only when BeginTransaction was reached; a failure in
                            // Open leaves trans null.
                            if (trans != null)
                                trans.Rollback();

                            throw ex;
                        }
                        finally
                        {
                            if (sqlCon != null)
                                sqlCon.Close();
                        }
                    }
                    else
                        return Guid.Empty;
                }
                catch (Exception ex)
                {
                    throw ex;
                }
            }

        }

        public virtual void TandenStatisticalVisitRequest_V4(string strUserSSN, int businessID, string organizationNo, string clinicID, string country,
            string displayedPersonalNo, string euCertificate, string passportNo,  DataRowView row, DataSet dataset)
        {
            // Sends a statistical visit for the visit in row, with its treatments taken from the
            // first table of dataset, and returns nothing. On a receipt the row is marked
            // submitted with FKResponse 1 and saved through StatisticalModifier, without a
            // transaction of its own. A reply that is neither an error nor a receipt leaves the
            // row untouched and raises nothing.
            StatisticalVisitRequest3Type requestToSend = new StatisticalVisitRequest3Type();

            OpusException oppEx = null;
            ResponseType response = null;

            try
            {
                ItemChoiceType8 identityType = ItemChoiceType8.socialsecuritynumber;
                // PatientActor_ID is parsed from its string form, so DBNull, seen as an empty
                // string, raises FormatException, which the catch wraps.
                string itemIdentityStr = GetPatientIdentity_V4(int.Parse(row["PatientActor_ID"].ToString()), ref identityType,
                                                    country, displayedPersonalNo, euCertificate, passportNo);

                TandenService service = new TandenService(this.UrlEndpoint, this.WSCriticalTimeout);
                service.ClientCertificates.Add(GetTandenCertificate_V4(businessID));


                requestToSend.shsinvokedinterface = RequestTypeShsinvokedinterface.StatisticalVisitv3.ToString();
                // A fresh request id is generated on every call and is not stored on the row, so a
                // resend goes out under a new id.
                requestToSend.requestid = System.Guid.NewGuid().ToString();
                requestToSend.vendorname = _vendorname;
                requestToSend.productname = _productname;
                requestToSend.versionnumber = _productVersion;

                // Only dashes are stripped from the organization number here; spaces are kept,
                // unlike in the other requests.
                requestToSend.organizationnumber = organizationNo.Replace("-", "");
                requestToSend.userid = strUserSSN.Replace("-", ""); //Clean up userid
                requestToSend.clinicid = clinicID;
                requestToSend.Item = itemIdentityStr;
                requestToSend.ItemElementName = identityType;
                // TreatmentDate goes through its string form and DateTime.Parse, which uses the
                // current culture.
                requestToSend.date = DateTime.Parse(row["TreatmentDate"].ToString());
                // eupatient is true only when the identity chosen above is a foreign identity
                // number.
                requestToSend.eupatient = (identityType == ItemChoiceType8.foreignidentitynumber);
                // Sex 1 maps to Male and every other integer to Female; a non-numeric value throws
                // FormatException.
                requestToSend.gender = int.Parse(row["Sex"].ToString()) == 1 ? TandenV4.Gender.Male : TandenV4.Gender.Female;
                requestToSend.cause = row["Cause"].ToString();
                requestToSend.teethcount = row["TeethCount"].ToString();
                requestToSend.untreatedteethcount = row["UntreatedTeethCount"].ToString();
                // Treatments come from dataset.Tables[0] whatever its name. Every field is taken
                // with ToString, so DBNull values go out as empty strings with no "NA"
                // substitution.
                requestToSend.treatment = new StatisticalVisitRequest3TypeTreatment[dataset.Tables[0].Rows.Count];

                for (int i = 0; i < dataset.Tables[0].Rows.Count; i++)
                {
                    requestToSend.treatment[i] = new StatisticalVisitRequest3TypeTreatment();

                    requestToSend.treatment[i].itemid = dataset.Tables[0].Rows[i]["SeStatisticalVisitTreatmentsID"].ToString();
                    requestToSend.treatment[i].diagnosis = dataset.Tables[0].Rows[i]["DiagnosisCode"].ToString();
                    requestToSend.treatment[i].treatment = dataset.Tables[0].Rows[i]["TreatmentCode"].ToString();
                    requestToSend.treatment[i].tooth = dataset.Tables[0].Rows[i]["Tooth"].ToString();
                    requestToSend.treatment[i].position = dataset.Tables[0].Rows[i]["Position"].ToString();
                }


                response = service.FKTVStatisticalVisitv3(requestToSend);

                if (response == null)
                    oppEx = new OPUS.General.OpusException("The webservice returned null-value!", OpusExceptionType.WebService);

                else if (response.GetType() == typeof(ErrorResponseType))
                    oppEx = GetOpusException_V4((ErrorResponseType)response, true);

            }
            catch (Exception ex)
            {
                OpusException oppEx2 = null;

                if (ex.GetType() == typeof(WebException))
                {
                    oppEx2 = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, ex);
                }
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    System.Web.Services.Protocols.SoapException sEx = (System.Web.Services.Protocols.SoapException)ex;
                    oppEx2 = new OpusException(sEx.Detail.InnerText, OpusExceptionType.ServerGeneral, sEx);
                }
                else if (ex.GetType() == typeof(OpusException))
                    oppEx2 = (OpusException)ex;
                else
                    oppEx2 = new OpusException(ex.Message,
                                OpusExceptionType.ServerGeneral,
                                ex);

                throw oppEx2;

            }

            if (oppEx != null)
            {
                throw oppEx;
            }
            else
            {
                //After the Tanden request, do the mandatory commit:
                try
                {
                    if (response.GetType() == typeof(ReceiptType))
                    {
                        try
                        {
                            row["SubmittedDate"] = DateTime.Now;
                            row["Submitted"] = true;
                            row["FKResponse"] = 1;
                            row["FKResponseMessage"] = "";

                            StatisticalModifier statMod = new StatisticalModifier();

                            // row.Row passes the DataRow behind the view, with the values set
                            // above, to the modifier.
                            statMod.UpdateSeStatisticalVisit(row.Row);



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

        /// <summary>
        /// Send PreAssessmentSTB Request and save claim
        /// </summary>
        /// <param name="displayedPersonalNo">An external identity when requesting with non-Swedish patient (slice one of the identity-types)</param>
        /// <param name="euCertificate">An external identity when requesting with non-Swedish patient (slice one of the identity-types)</param>
        /// <param name="passportNo">An external identity when requesting with non-Swedish patient (slice one of the identity-types)</param>
        public virtual int TandenPreAssessmentSTBRequest_V4(string strUserSSN, int businessID, string organizationNo,
                                    ref DataSet ds,
                                    string country, string displayedPersonalNo, string euCertificate, string passportNo, string cause)

        {
            // Sends an STB pre-assessment for the first SEClaimMessage row, with cause as stbcause
            // and no treatments, and returns that row's SeClaimMessageID after a receipt is saved.
            // Returns -1 when there is no row or the reply is neither an error nor a receipt;
            // errors throw as in the other requests.
            PreAssessmentSTBRequest3Type requestToSend = new PreAssessmentSTBRequest3Type();

            OpusException oppEx = null;
            ResponseType response = null;

            try
            {
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                    return -1;

                // The identity is selected the same way as for the pre-assessment claim, using
                // this request's own choice enum.
                ItemChoiceType5 identityType = ItemChoiceType5.socialsecuritynumber; //Default is SSN

                TandenService service = new TandenService(this.UrlEndpoint, this.WSCriticalTimeout);

                service.ClientCertificates.Add(GetTandenCertificate_V4(businessID));

                DataRow mainRow = null;

                string itemIdentityStr = "";
                mainRow = ds.Tables["SEClaimMessage"].Rows[0];
                
                itemIdentityStr = GetPatientIdentity_V4((int)mainRow["PatientActor_ID"], ref identityType,
                                                    country, displayedPersonalNo, euCertificate, passportNo);

                requestToSend.shsinvokedinterface = RequestTypeShsinvokedinterface.PreAssessmentSTBv3.ToString();

                if (mainRow["RequestID"] != DBNull.Value)
                {//If the claim already have an requestid, then use this requestid
                    requestToSend.requestid = mainRow["RequestID"].ToString();
                }
                else//If not, then generate a new guid as requestid
                {
                    requestToSend.requestid = Guid.NewGuid().ToString();
                    mainRow["RequestID"] = new Guid(requestToSend.requestid);
                }
                requestToSend.vendorname = _vendorname;
                requestToSend.productname = _productname;
                requestToSend.versionnumber = _productVersion;

                
                requestToSend.organizationnumber = organizationNo.Replace("-", ""); //Clean up the organization number
                requestToSend.organizationnumber = requestToSend.organizationnumber.Replace(" ", ""); //Clean up the organization number
                requestToSend.userid = strUserSSN.Replace("-", ""); //Clean up userid
                // As in the pre-assessment claim, externalid repeats the request id.
                requestToSend.externalid = requestToSend.requestid; 
                requestToSend.clinicid = Functions.NotDBNullInt(mainRow["ClinicID"]).ToString();
                requestToSend.Item = itemIdentityStr;
                requestToSend.ItemElementName = identityType; //or socialsecuritynumber
                requestToSend.stbcause = cause;

                response = service.FKTVPreAssessmentSTBv3(requestToSend);

                if (response == null)
                    oppEx = new OPUS.General.OpusException("The webservice returned null-value!", OpusExceptionType.WebService);

                else if (response.GetType() == typeof(ErrorResponseType))
                    oppEx = GetOpusException_V4((ErrorResponseType)response, true);

            }
            catch (Exception ex)
            {
                OpusException oppEx2 = null;

                if (ex.GetType() == typeof(WebException))
                {
                    oppEx2 = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, ex);
                }
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    System.Web.Services.Protocols.SoapException sEx = (System.Web.Services.Protocols.SoapException)ex;
                    oppEx2 = new OpusException(sEx.Detail.InnerText, OpusExceptionType.ServerGeneral, sEx);
                }
                else if (ex.GetType() == typeof(OpusException))
                    oppEx2 = (OpusException)ex;
                else
                    oppEx2 = new OpusException(ex.Message,
                                OpusExceptionType.ServerGeneral,
                                ex);

                throw oppEx2;

            }

            if (oppEx != null)
            {
                throw oppEx;
            }
            else
            {
                //After the Tanden request, do the mandatory commit:
                try
                {

                    if (response.GetType() == typeof(ReceiptType))
                    {
                        SqlClient.SqlTransaction trans = null;
                        SqlClient.SqlConnection sqlCon = null;

                        try
                        {
                            DataRow row = ds.Tables["SeClaimMessage"].Rows[0];

                            row["PatientID"] = requestToSend.Item;
                            row["RequestID"] = requestToSend.requestid;

                            row["Submitted"] = true;
                            row["SubmittedDate"] = DateTime.Now;
                            row["PreAssessmentClaimStatus"] = (int)PreAssessmentClaimStatus.WaitingForApproval;

                            sqlCon = new SqlClient.SqlConnection(base.LoginInfo.ConnectionString);
                            sqlCon.Open();
                            trans = sqlCon.BeginTransaction();

                            UpdateSeClaimMessageTable_V4(ref sqlCon, ref trans, ref ds);

                            trans.Commit();

                            // SeClaimMessageID is read from the row after the update has been
                            // committed.
                            return int.Parse(row["SeClaimMessageID"].ToString());
                        }
                        catch (Exception ex)
                        {
                            if (trans != null)
                                trans.Rollback();
                            throw ex;
                        }
                        finally
                        {
                            if (sqlCon != null)
                                sqlCon.Close();
                        }
                    }
                    else
                        return -1;
                }
                catch (Exception ex)
                {
                    throw ex;
                }
            }
        }

    }
}
