// Members moved unchanged out of TandenFacade_V4.Waits.cs (s5-tanC): they wait for names or members that stand nowhere yet; the csproj line names what.
using System;
using System.Collections.Generic;
using System.Xml.Serialization;
using System.IO;
using System.Web.Services;
using System.Net;
using System.ServiceModel;
using System.Data;
using System.Data.SqlClient;
using System.Security.Cryptography.X509Certificates;
using OPUS.DataAccess.Dental.TandenV4;
using OPUS.Main;
using OPUS.General;
using OPUS.DataAccess;
using OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Tanden;
    using General = OPUS.General;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
		/// Sends the UpdateSubscription message to TSF
		/// </summary>
		/// <param name="strUserSSN">The personal number of the user (social security number).</param>
		/// <param name="businessID">The NBUserID to use when selecting certificate.</param>
		/// <param name="organizationNo">Organization number of the contract to be sent</param>
		/// <param name="ds">DataSet with relevant contract information</param>
		/// <returns></returns>
		public virtual Guid TandenUpdateSubscription_V4(string strUserSSN, int businessID, string organizationNo, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo) {

            OpusException opEx = null;
            TandenModifier tModifier = new TandenModifier();
            ResponseType response = null;

            try {

                // Nothing is sent when there is no contract row. Only the first row is used below.
                if (ds.Tables["SEDentalCareContract"].Rows.Count < 1) {
                    return Guid.Empty;
                }

                // Setup datastructures
                SubscriptionDentalCareNotificationRequest4Type request = new SubscriptionDentalCareNotificationRequest4Type();
                SubscriptionPayment4Type subscription = new SubscriptionPayment4Type();
                ATBUsageType2 atb = new ATBUsageType2();
                TandenService service = new TandenService(UrlEndpoint, WSCriticalTimeout);
                service.ClientCertificates.Add(GetTandenCertificate_V4(businessID));

                ItemChoiceType7 userType = ItemChoiceType7.socialsecuritynumber;
                string strPID = "";
                DataRow dr = null;

                //DS must only have a single row! (Or probably normally at least 1, no need to check...)
                dr = ds.Tables["SEDentalCareContract"].Rows[0];
                strPID = GetPatientIdentity_V4((int)dr["PatientActor_ID"], ref userType, country, displayedPersonalNo, euCertificate, passportNo);

                //Header
                request.requestid = dr["RequestID"].ToString();
                request.productname = _productname;
                request.versionnumber = _productVersion;
                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.clinicid = dr["CliniCID"].ToString();
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");
                // This header names the v3 interface even though the call goes to the v4
                // operation.
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.SubscriptionDentalCarev3.ToString();
                request.Item = strPID;
                request.ItemElementName = userType;
                request.externalid = dr["SeDentalCareContractMessageID"].ToString();

                //Payload
                subscription.contractid = dr["DentalcareContractID"].ToString();
                request.Item1 = subscription;

                //atb
                int atbdemand = Decimal.ToInt32(General.Functions.NotDBNullDecimal(dr["ATBDemand"]));
                // ATB usage is only added when the demand is above zero. DBNull counts as zero
                // here, so no ATB element is sent.
                if (atbdemand > 0) {
                    atb.atbnumber = atbdemand.ToString();
                    atb.teethcount = dr["TeethCount"].ToString();
                    atb.untreatedteethcount = dr["UntreatedTeethCount"].ToString();
                    request.atbusage = atb;
                }

                //stb
                if ((dr["STBAmount"] != System.DBNull.Value) && (dr["STBCause"] != System.DBNull.Value)) {
                    request.stbcause = dr["STBCause"].ToString();
                }

                //Send Message
                response = service.FKTVSubscriptionDentalCarev4(request);

                if (response == null) {
                    opEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (response.GetType() == typeof(ErrorResponseType)) {
                    opEx = base.GetOpusException_V4((ErrorResponseType)response, true);
                }

            }
            catch (Exception ex) {
                OpusException opEx2 = null;
                if (ex.GetType() == typeof(WebException)) {
                    opEx2 = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                }
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException)) {
                    System.Web.Services.Protocols.SoapException soapException = (System.Web.Services.Protocols.SoapException)ex;
                    opEx2 = new OpusException(soapException.Detail.InnerText, OpusExceptionType.ServerGeneral, soapException);
                }
                else if (ex.GetType() == typeof(OpusException)) {
                    opEx2 = (OpusException)ex;
                }
                else {
                    opEx2 = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }
                throw (opEx2);
            }
            if (opEx != null)
                throw opEx;

            try {
                DataRow dr = ds.Tables["SEDentalCareContract"].Rows[0];

                SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
                sqlConn.Open();
                tModifier.SaveSubmittedDentalCareContract_V3(dr["SeDentalCareContractID"].ToString(), dr["SeDentalCareContractMessageID"].ToString(), ref sqlConn);
                sqlConn.Close();
                return new Guid(response.requestid);
            }
            catch (Exception ex2) {
                throw ex2;
            }
        }

        /// <summary>
		/// Sends the ModifyDentalCareContract message to the Swedish National Dental Board 
		/// </summary>
		/// <param name="contractRow">The contract row from a SEDentalCareContract typed datatable. 
		/// *Note: This wont work with a untyped DataRow...Overload this method if you should 
		/// be using a untyped DataRow.</param>
		/// <param name="strUserSSN">The personal number of the user (social security number).</param>
		/// <param name="businessID">The clinic ID to use when selecting certificate.</param>
		/// <returns>A System.Guid containing the requestID for the recently sent message.</returns>
		/// <exception cref="System.Exception">Exception will be thrown if errors occur.</exception>
		/// <exception cref="System.Security.Cryptography.CryptographicException">
		/// CryptographicException will be thrown if errors occur regarding certificate or signature... 
		/// </exception>
		public virtual Guid TandenModifyDentalCareContract_V4(DataRow contractRow, string strUserSSN, int businessID, string country, string displayedPersonalNo, string euCertificate, string passportNo) {

            OpusException opEx = null;
            ResponseType response = null;
            TandenModifier tModifier = new TandenModifier();
            try {

                // Check that the Org and User has a valid relation
                string strOrgNumber = General.Functions.NotDBNullString(contractRow["OrganizationNumber"]);
                string strUserID = strUserSSN;
                int clinicID = General.Functions.NotDBNullInt(contractRow["ClinicID"]);
                // If the organisation/user check fails, nothing is sent and Guid.Empty is
                // returned.
                if (!VerifyData_V4(strOrgNumber, strUserID, clinicID.ToString(), "193801033907")) {
                    return Guid.Empty;
                }

                bool? cancelContract = null;
                DateTime? changedEndDate = null;

                // CancelContract takes precedence. ChangedEndDate is only read when CancelContract
                // is null, and the payload carries exactly one of the two values.
                if (contractRow["CancelContract"] != System.DBNull.Value) {
                    cancelContract = (bool)contractRow["CancelContract"];
                }
                else if (contractRow["ChangedEndDate"] != System.DBNull.Value) {
                    changedEndDate = (DateTime)contractRow["ChangedEndDate"];
                }
                else {
                    //Should never occur, but no operation then...
                    return Guid.Empty;
                }

                // Setup datastructures
                SubscriptionDentalCareNotificationRequest4Type request = new SubscriptionDentalCareNotificationRequest4Type();
                SubscriptionDefinition4Type subscription = new SubscriptionDefinition4Type();
                TandenService service = new TandenService(UrlEndpoint, WSCriticalTimeout);
                service.ClientCertificates.Add(GetTandenCertificate_V4(businessID));
                ItemChoiceType7 userType = ItemChoiceType7.socialsecuritynumber;

                //Get the patient identity
                string strPID = GetPatientIdentity_V4((int)contractRow["PatientActor_ID"], ref userType, country, displayedPersonalNo, euCertificate, passportNo);

                // A row without a RequestID cannot be sent, because the request id is the header
                // key and the return value. Guid.Empty signals that nothing happened.
                if (contractRow["RequestID"] == System.DBNull.Value) {
                    return System.Guid.Empty;
                }

                //Header
                request.requestid = contractRow["RequestID"].ToString();
                request.productname = _productname;
                request.versionnumber = _productVersion;
                // The organisation number is sent without hyphens or spaces, e.g. "556677-8899"
                // becomes "5566778899".
                request.organizationnumber = contractRow["OrganizationNumber"].ToString().Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.clinicid = contractRow["ClinicID"].ToString();
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.SubscriptionDentalCarev4.ToString();
                request.Item = strPID;
                request.ItemElementName = userType;
                request.externalid = contractRow["SeDentalCareContractMessageID"].ToString();

                //Payload
                subscription.contractid = contractRow["DentalCareContractID"].ToString();
                // The payload Item takes either the bool or the DateTime. Which one was set
                // decides whether this is a cancellation or an end-date change.
                if (cancelContract != null) {
                    subscription.Item = cancelContract;
                }
                else {
                    subscription.Item = changedEndDate;
                }

                request.Item1 = subscription;

                //Send Message
                response = service.FKTVSubscriptionDentalCarev4(request);


                // A null reply and an ErrorResponseType are both turned into an OpusException. It
                // is thrown only after the catch block so that it is not wrapped a second time.
                if (response == null) {
                    opEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (response.GetType() == typeof(ErrorResponseType)) {
                    opEx = base.GetOpusException_V4((ErrorResponseType)response, true);
                }
            }
            catch (Exception ex) {
                OpusException opEx2 = null;
                // Exact type matches are used, so subclasses of these exceptions fall through to
                // the general wrapper. An OpusException thrown inside the try is passed on
                // unchanged.
                if (ex.GetType() == typeof(WebException)) {
                    opEx2 = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                }
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException)) {
                    System.Web.Services.Protocols.SoapException soapException = (System.Web.Services.Protocols.SoapException)ex;
                    opEx2 = new OpusException(soapException.Detail.InnerText, OpusExceptionType.ServerGeneral, soapException);
                }
                else if (ex.GetType() == typeof(OpusException)) {
                    opEx2 = (OpusException)ex;
                }
                else {
                    opEx2 = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }

                throw (opEx2);
            }

            if (opEx != null)
                throw opEx;

            // The contract is marked as submitted only after the service accepted it. A failed
            // send never reaches this point.
            try {
                SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
                sqlConn.Open();
                tModifier.SaveSubmittedDentalCareContract_V3(contractRow["SeDentalCareContractID"].ToString(), contractRow["SeDentalCareContractMessageID"].ToString(), ref sqlConn);
                // The returned Guid is parsed from the service reply's requestid, not from the
                // row.
                return new Guid(response.requestid);
            }
            catch (Exception ex2) {
                throw ex2;
            }
        }
    }
}
