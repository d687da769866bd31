// Members moved unchanged out of TandenFacade.24.cs (s5-tanC): they wait for names or members that stand nowhere yet; the csproj line names what.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Security.Cryptography.X509Certificates;
using System.ServiceModel;
using System.ServiceModel.Channels;
using System.Transactions;
using OPUS.General;
using OPUS.Main;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Sends the first SEClaimMessage row as a version 3 special-support pre-assessment, using
        /// cause as stbcause. Returns the row's SeClaimMessageID when a receipt is stored. Returns
        /// -1 when there is no row or the reply is neither an error nor a receipt.
        /// </summary>
        public int TandenPreAssessmentSTBRequest_V6(string strUserSSN, int businessID, string organizationNo, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo, string cause)
        {
            //Setting up the request
            OPUS.DataAccess.Dental.TandenV6.PreAssessmentSTBRequest3Type request = new OPUS.DataAccess.Dental.TandenV6.PreAssessmentSTBRequest3Type();
            //Setting up the exception
            OpusException te = null;
            //The response from the web service
            OPUS.DataAccess.Dental.TandenV6.ResponseType WSResponse = null;

            try
            {
                // An empty table returns -1 before the service is contacted.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                    return -1;

                //Check wheter the patient is foreign or other/swedish-typ
                OPUS.DataAccess.Dental.TandenV6.ItemChoiceType4 identityType = OPUS.DataAccess.Dental.TandenV6.ItemChoiceType4.socialsecuritynumber;

                //
                //Instansiating the Webservice proxy
                //
                OPUS.DataAccess.Dental.TandenV6.TandenService ts = new OPUS.DataAccess.Dental.TandenV6.TandenService(this.UrlEndpoint, this.WSCriticalTimeout);
                ts.ClientCertificates.Add(GetTandenCertificate_V6(businessID));

                DataRow drStb = null;

                string patientIdentity = "";

                //Get recordrows
                drStb = ds.Tables["SEClaimMessage"].Rows[0];

                //
                //retrieve patientIdentity
                //
                patientIdentity = GetPatientIdentity_V6((int)drStb["PatientActor_ID"], ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

                //
                //Insert requesttype generic data
                //
                request.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV6.RequestTypeShsinvokedinterface.PreAssessmentSTBv3.ToString();

                // A stored RequestID is reused, and a new one is written back so the stored row
                // matches what was sent.
                if (drStb["RequestID"] != DBNull.Value)
                    request.requestid = drStb["RequestID"].ToString();
                else
                {
                    request.requestid = Guid.NewGuid().ToString();
                    drStb["RequestID"] = new Guid(request.requestid);
                }

                request.vendorname = _vendorname;
                request.productname = _productname;
                request.versionnumber = _productVersion;
                request.organizationnumber = organizationNo.Replace("-", "");
                // Spaces are removed as well as dashes, the same as in the claim request.
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.userid = strUserSSN.Replace("-", "");
                request.externalid = request.requestid; //Same as requestid until we know how it is to be used.
                // A DBNull ClinicID goes through NotDBNullInt before being turned into text.
                request.clinicid = Functions.NotDBNullInt(drStb["ClinicID"]).ToString();

                //
                //Insert the patient identity
                //
                request.Item = patientIdentity;
                // ItemElementName must stay paired with Item so the identity is serialized under
                // the right element.
                request.ItemElementName = identityType;

                //
                //Insert remaining message specific fields
                //
                request.stbcause = cause;

                //!
                //! Call TandenserviceSTB()
                //!
                WSResponse = ts.FKTVPreAssessmentSTBv3(request);

                //
                //Check for returned value
                //
                if (WSResponse == null)
                    te = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                else if (WSResponse.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ErrorResponseType))
                    te = GetOpusException_V6((OPUS.DataAccess.Dental.TandenV6.ErrorResponseType)WSResponse, true);

            }
            catch (Exception ex)
            {
                //
                //Exception on this level is most likeley not from the webservice
                //
                throw GetOpusException(ex);
            }

            //
            //Throw webservice exception
            //
            if (te != null)
                throw te;

            //
            //If response was succesfull update send-flag.
            //
            try
            {
                // Only a ReceiptType reply updates the database.
                if (WSResponse.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ReceiptType))
                {
                    SqlTransaction transaction = null;
                    SqlConnection myConnection = null;

                    try
                    {
                        DataRow drP = ds.Tables["SeClaimMessage"].Rows[0];
                        drP["PatientID"] = request.Item;
                        drP["RequestID"] = request.requestid;
                        drP["Submitted"] = true;
                        drP["SubmittedDate"] = DateTime.Now;
                        // Status 2 marks the message as handled, the same value as for the claim
                        // request.
                        drP["PreAssessmentClaimStatus"] = 2; //Handled

                        //
                        //Create database transaction
                        //
                        myConnection = new SqlConnection(this.LoginInfo.ConnectionString);
                        myConnection.Open();
                        // Row changes are written in one transaction and rolled back on any
                        // failure.
                        transaction = myConnection.BeginTransaction();

                        this.UpdateSeClaimMessageTable_V6(ref myConnection, ref transaction, ref ds);

                        transaction.Commit();
                        // SeClaimMessageID is read after the commit, so the row must already have
                        // that column filled.
                        return int.Parse(drP["SeClaimMessageID"].ToString());
                    }
                    catch (Exception ex)
                    {
                        if (transaction != null)
                            transaction.Rollback();

                        throw ex;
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

        /// <summary>
        /// Sends the first SEClaimMessage row and its SEClaimMessageTreatments rows as a version 4
        /// pre-assessment claim. Returns the request id only when the service answers with a
        /// receipt. Returns Guid.Empty when there are no rows to send or the answer is neither an
        /// error nor a receipt. A null or error answer is thrown as an OpusException.
        /// </summary>
        public Guid TandenPreAssessmentClaimRequest_V6(string strUserSSN, int businessID, string organizationNo, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            //Setting up the request
            OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimRequest4Type request = new OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimRequest4Type();
            //Setting up the exception
            OpusException te = null;
            //The response from the web service
            OPUS.DataAccess.Dental.TandenV6.ResponseType WSResponse = null;
            
            try
            {
                // An empty message table returns Guid.Empty before any certificate is loaded or
                // the service is called.
                if (ds.Tables["SEClaimMessage"].Rows.Count < 1)
                    return Guid.Empty;

                //Check wheter the patient is foreign or other/swedish-typ
                OPUS.DataAccess.Dental.TandenV6.ItemChoiceType3 identityType = OPUS.DataAccess.Dental.TandenV6.ItemChoiceType3.socialsecuritynumber;

                //
                //Instansiating the Webservice proxy
                //
                OPUS.DataAccess.Dental.TandenV6.TandenService ts = new OPUS.DataAccess.Dental.TandenV6.TandenService(this.UrlEndpoint, this.WSCriticalTimeout);
                // The service call is authenticated with the business's client certificate, so
                // businessID must resolve to a certificate before anything is sent.
                ts.ClientCertificates.Add(GetTandenCertificate_V6(businessID));

                DataRow drPacm = null;
                DataRow drTreatment = null;

                string patientIdentity = "";

                //Get recordrows
                drPacm = ds.Tables["SEClaimMessage"].Rows[0];
                //
                //retrieve patientIdentity
                //
                patientIdentity = GetPatientIdentity_V6((int)drPacm["PatientActor_ID"], ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

                // A stored RequestID is reused so a resent claim keeps the same id on the service
                // side.
                if (drPacm["RequestID"] != DBNull.Value)
                    request.requestid = drPacm["RequestID"].ToString();
                else
                {
                    // A new id is written back into the row so that the update after a receipt
                    // stores the same id that was sent.
                    request.requestid = Guid.NewGuid().ToString();
                    drPacm["RequestID"] = new Guid(request.requestid);
                }
                
                //
                //Insert requesttype generic data
                //
                request.externalid = request.requestid; //Same as requestid until we know how it is to be used.
                request.productname = _productname;
                request.versionnumber = _productVersion;
                // Dashes and spaces are removed from the organisation number, so "12-34 56" is
                // sent as "123456".
                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                // A DBNull ClinicID goes through NotDBNullInt before being turned into text.
                request.clinicid = Functions.NotDBNullInt(drPacm["ClinicID"]).ToString(); 
                request.vendorname = _vendorname;
                // Only dashes are removed from the user and dentist numbers, not spaces.
                request.userid = strUserSSN.Replace("-", "");
                request.dentistid = Functions.NotDBNullString(drPacm["ProviderSocialInsuranceNo"]).Replace("-", "");
                

                //Set the name of the interface in use
                request.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV6.RequestTypeShsinvokedinterface.PreAssessmentClaimv4.ToString();

                //
                //Insert the patient identity
                //
                request.ItemElementName = identityType;
                // ItemElementName, set just above, tells the serializer which identity element
                // carries this value. Both come from GetPatientIdentity_V6, so the value and its
                // kind stay paired.
                request.Item = patientIdentity;
                
                //
                //Insert the pre assessment reason
                //
                request.reason = drPacm["PreAssessmentReason"].ToString();

                //
                //Insert all the treatments
                //
                request.treatment = new OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimRequest4TypeTreatment[ds.Tables["SEClaimMessageTreatments"].Rows.Count];
                // One treatment entry is built per row, in table order. The array length equals
                // the row count, so an empty table sends an empty treatment list.
                for (int i = 0; i < ds.Tables["SEClaimMessageTreatments"].Rows.Count; i++)
                {
                    drTreatment = ds.Tables["SEClaimMessageTreatments"].Rows[i];

                    request.treatment[i] = new OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimRequest4TypeTreatment();
                    // Record_ID becomes itemid. Item results in the reply carry this id back as an
                    // integer.
                    request.treatment[i].itemid = Functions.NotDBNullInt(drTreatment["Record_ID"]).ToString();
                    // The diagnosis code is left-padded with zeros to four characters, so "21"
                    // becomes "0021". Longer codes pass through unchanged.
                    request.treatment[i].diagnosis = Functions.NotDBNullString(drTreatment["DiagnosisCode"]).PadLeft(4, '0');

                    // A DBNull treatment code leaves the field unset instead of sending an empty
                    // string.
                    if (drTreatment["TreatmentCode"] != DBNull.Value)
                        request.treatment[i].treatment = Functions.NotDBNullString(drTreatment["TreatmentCode"]);

                    // A missing tooth is sent as "NA".
                    if (drTreatment["Tooth"] != DBNull.Value)
                        request.treatment[i].tooth = Functions.NotDBNullString(drTreatment["Tooth"]);
                    else
                        request.treatment[i].tooth = "NA";

                    // A missing position and an empty position string are both sent as "NA".
                    if (drTreatment["Position"] != DBNull.Value)
                    {
                        if (drTreatment["Position"].ToString().Length != 0)
                            request.treatment[i].position = Functions.NotDBNullString(drTreatment["Position"]);
                        else
                            request.treatment[i].position = "NA";
                    }
                    else
                        request.treatment[i].position = "NA";

                    // The price is rounded to a whole number with Math.Round's default to-even
                    // rule, so 12.5 becomes "12" and 13.5 becomes "14".
                    request.treatment[i].price = Math.Round(Functions.NotDBNullDecimal(drTreatment["Price"])).ToString();
                }
                
                
                //!
                //! Call the pre assessment claim service
                //!
                WSResponse = ts.FKTVPreAssessmentClaimv4(request);
                
                //
                //Check for returned value
                //
                if (WSResponse == null)
                    te = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                else if (WSResponse.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ErrorResponseType))
                    te = GetOpusException_V6((OPUS.DataAccess.Dental.TandenV6.ErrorResponseType)WSResponse, true);

            }
            catch (Exception ex)
            {
                //
                //Exception on this level is most likeley not from the webservice
                //
                throw GetOpusException(ex);
            }

            //
            //Throw webservice exception
            //
            if (te != null)
                throw te;

            //
            //If response was succesfull update send-flag.
            //
            try
            {
                // Only a ReceiptType reply marks the message as submitted. Any other non-error
                // reply leaves the database untouched and returns Guid.Empty.
                if (WSResponse.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ReceiptType))
                {
                    SqlTransaction transaction = null;
                    SqlConnection myConnection = null;

                    try
                    {
                        // The row is updated in memory first. UpdateSeClaimMessageTable_V6 then
                        // writes these values inside the transaction.
                        DataRow drP = ds.Tables["SeClaimMessage"].Rows[0];
                        // PatientID stores the identity value actually sent, which can be a
                        // foreign or passport identity rather than a social security number.
                        drP["PatientID"] = request.Item;
                        drP["RequestID"] = request.requestid;
                        drP["Submitted"] = true;
                        drP["SubmittedDate"] = DateTime.Now;
                        // Status 2 marks the claim as handled.
                        drP["PreAssessmentClaimStatus"] = 2; //Handled
                        
                        //
                        //Create database transaction
                        //
                        myConnection = new SqlConnection(this.LoginInfo.ConnectionString);
                        myConnection.Open();
                        // The write runs in its own transaction, so the submitted flag and date
                        // are stored together or not at all.
                        transaction = myConnection.BeginTransaction();

                        this.UpdateSeClaimMessageTable_V6(ref myConnection, ref transaction, ref ds);

                        transaction.Commit();
                        // The id is returned only after the commit succeeds.
                        return new Guid(request.requestid);
                    }
                    catch (Exception ex)
                    {
                        // Rollback is attempted only when the transaction was started. A failure
                        // while opening the connection skips it.
                        if (transaction != null)
                            transaction.Rollback();

                        throw ex;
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
}
