/*
 * Exchanges dental-care subscription and claim messages with a remote web service through the
 * TandenService proxy, and records the results in the database through TandenModifier.
 * TandenGetMessage_V8 pulls one queued reply, stores it as a binary-serialized SeFKResponseMessage
 * row tagged with a response type, and maps claim replies to a result code through
 * GetSubmitClaimResponseType. The submit, modify and update-subscription methods share one
 * pattern. Each builds a SubscriptionDentalCareNotificationRequest5Type from a contract row,
 * attaches the business's client certificate and calls FKTVSubscriptionDentalCarev5. A null or
 * error reply becomes an OpusException. Only after a good reply is the contract marked submitted
 * and the reply's request id returned. SaveDentalCareContract_V8 writes contract, diagnosis and
 * message tables in a fixed order inside one SQL transaction, and UpdateDentalCareContractInfo_V8
 * unpacks a subscription from the service into arguments for an overload.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.OleDb;
using System.Xml.XPath;
using OPUS.DataAccess.Dental.TandenV8;
using OPUS.General;
using OPUS.Main;
using System.Data.SqlClient;
using System.Runtime.Serialization.Formatters.Binary;
using System.IO;
using System.Xml.Serialization;
using System.Security.Cryptography.X509Certificates;

using System.Linq;


namespace OPUS.DataAccess.Dental
{
    using General = OPUS.General;
    using Main = OPUS.Main;
    public partial class TandenFacade : Base
    {
        #region Felsökningsmetoder

        /// <summary>
        /// Fetches the queued message named by requestID for one organisation and clinic and turns
        /// it into a result code. It returns None for an empty queue, the code from
        /// GetSubmitClaimResponseType for the five claim reply types, and OK for everything else.
        /// Any exception is wrapped by GetOpusException.
        /// </summary>
        public Main.FKResponseResultType TandenGetMessage_V8(string strUserSSN, int businessID, string organizationNo, string clinicID, Guid requestID, bool saveToDB)
        {
            #region Förberedelser

            try
            {
                GetMessageRequestType getMessageRequest = new GetMessageRequestType();
                TandenService service = new TandenService(UrlEndpoint, WSCriticalTimeout);
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                TandenModifier tandenModifier = new TandenModifier();
                tandenModifier.LoginInfo = this.LoginInfo;
                GetMessageResponseType getMessageResponse = null;
                DataRow dataRow = null;
                // The certificate for this business is added to the proxy before FKTVGetMessage is
                // invoked, so the request goes out with it.
                service.ClientCertificates.Add(GetTandenCertificate_V8(businessID));

                Main.FKResponseResultType returnResultType = Main.FKResponseResultType.OK;

                // The request gets a fresh id of its own; the caller's requestID is sent
                // separately as messagerequestid below.
                getMessageRequest.requestid = Guid.NewGuid().ToString();

                getMessageRequest.productname = _productname;
                getMessageRequest.versionnumber = _productVersion;
                // Dashes and then spaces are removed, e.g. "12-34 56" becomes "123456". The clinic
                // id only loses spaces, and the user id only loses dashes.
                getMessageRequest.organizationnumber = organizationNo.Replace("-", "");
                getMessageRequest.organizationnumber = getMessageRequest.organizationnumber.Replace(" ", "");
                getMessageRequest.clinicid = clinicID.Replace(" ", "");
                getMessageRequest.vendorname = _vendorname;

                getMessageRequest.userid = strUserSSN.Replace("-", "");
                getMessageRequest.shsinvokedinterface = RequestTypeShsinvokedinterface.GetMessage.ToString();
                getMessageRequest.messagerequestid = requestID.ToString();

                DataSet dataSet = new DataSet();
                // Clone copies the schema without any rows, so the fetched set serves only as a
                // template and the SeFKResponseMessage table starts empty for the single new row.
                dataSet = tandenFetcher.GetUnhandeledMessagesByBusinessID_V3(-1, FKResoponseType.None);
                dataSet = dataSet.Clone();
                MemoryStream memoryStream = null;

                #endregion

                getMessageResponse = service.FKTVGetMessage(getMessageRequest);

                // An empty queue is recognised by the item's runtime type. The method then returns
                // None and nothing is stored.
                if (getMessageResponse.Item.GetType() == typeof(QueueEmptyResponseType))
                {
                    returnResultType = Main.FKResponseResultType.None;
                }
                else if (getMessageResponse.requestid != Guid.Empty.ToString())
                {
                    if (getMessageResponse.Item.GetType() == typeof(ErrorResponseType))
                    {
                        XmlSerializer ser = new XmlSerializer(typeof(ErrorResponseType));
                    }
                    else
                    {
                        XmlSerializer ser = new XmlSerializer(typeof(GetMessageResponseType));
                    }

                    // The new row belongs to the cloned table, so the data set passed to the save
                    // holds just this one message.
                    dataRow = dataSet.Tables["SeFKResponseMessage"].NewRow();
                    memoryStream = new MemoryStream();

                    // The whole response object, not only its item, is written with
                    // BinaryFormatter into the XMLMessage column. Code reading that column must
                    // deserialize it the same way, as a GetMessageResponseType.
                    BinaryFormatter bf = new BinaryFormatter();
                    bf.Serialize(memoryStream, getMessageResponse);
                    // The row key comes from the item's own requestid when it is not the empty
                    // Guid text, and otherwise a new Guid is generated. Text that is not a valid
                    // GUID makes the Guid constructor throw, which the catch below wraps.
                    if (getMessageResponse.Item.requestid != Guid.Empty.ToString())
                        dataRow["SeFKResponseMessageGUID"] = new Guid(getMessageResponse.Item.requestid);
                    else
                        dataRow["SeFKResponseMessageGUID"] = Guid.NewGuid(); ;
                    dataRow["XMLMessage"] = memoryStream.ToArray();
                    memoryStream.Close();

                    // The type checks are independent ifs, so an item type not listed in any of
                    // them leaves ResponseType at the column's default. Only the five claim types
                    // change the returned result.
                    if (getMessageResponse.Item.GetType() == typeof(ClaimResponseType) || getMessageResponse.Item.GetType() == typeof(SubmitClaimResponse3Type)
                        || getMessageResponse.Item.GetType() == typeof(SubmitClaimResponse4Type) || getMessageResponse.Item.GetType() == typeof(SubmitClaimResponse5Type)
                        || getMessageResponse.Item.GetType() == typeof(SubmitClaimResponse6Type))
                    {
                        dataRow["ResponseType"] = (int)FKResoponseType.Claim;
                        // The claim result decides the return value. Every other stored type
                        // returns OK.
                        returnResultType = GetSubmitClaimResponseType(getMessageResponse);
                    }

                    if (getMessageResponse.Item.GetType() == typeof(PreAssessmentClaimResponse3Type) || getMessageResponse.Item.GetType() == typeof(PreAssessmentClaimResponse4Type)
                        || getMessageResponse.Item.GetType() == typeof(PreAssessmentClaimResponse5Type))
                        dataRow["ResponseType"] = (int)FKResoponseType.PreAssessment;

                    if (getMessageResponse.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponse4Type))
                        dataRow["ResponseType"] = (int)FKResoponseType.Subscription;

                    if (getMessageResponse.Item.GetType() == typeof(PaymentSpecificationResponse2Type) || getMessageResponse.Item.GetType() == typeof(PaymentSpecificationResponse3Type))
                        dataRow["ResponseType"] = (int)FKResoponseType.Payment;

                    if (getMessageResponse.Item.GetType() == typeof(ErrorMessageType))
                        dataRow["ResponseType"] = (int)FKResoponseType.Error;

                    if (getMessageResponse.Item.GetType() == typeof(TestRoundTripResponseType))
                        dataRow["ResponseType"] = (int)FKResoponseType.TestRoundTrip;

                    if (getMessageResponse.Item.GetType() == typeof(ReverseClaimResponseType))
                        dataRow["ResponseType"] = (int)FKResoponseType.ReverseClaim;

                    if (getMessageResponse.Item.GetType() == typeof(ReverseClaimResponse2Type))
                        dataRow["ResponseType"] = (int)FKResoponseType.ReverseClaim2;

                    if (getMessageResponse.Item.GetType() == typeof(SendAttachmentResponse2Type))
                        dataRow["ResponseType"] = (int)FKResoponseType.SendAttachmentResponse;

                    if (getMessageResponse.Item.GetType() == typeof(PreAssessmentSTBResponse3Type) || getMessageResponse.Item.GetType() == typeof(PreAssessmentSTBResponse4Type))
                    {
                        dataRow["ResponseType"] = (int)FKResoponseType.PreAssessmentSTB;
                    }

                    // Every stored message gets the business id, the local receive time and
                    // Handled set to 0.
                    dataRow["Business_ID"] = businessID;
                    dataRow["ReceivedTime"] = DateTime.Now;
                    dataRow["Handled"] = 0;
                    dataSet.Tables["SeFKResponseMessage"].Rows.Add(dataRow);

                    // The non-short-circuit & evaluates both sides, but HasChanges is true here
                    // because a row was just added, so saveToDB alone decides the write. With
                    // saveToDB false the message is still fetched and classified but not
                    // persisted.
                    if (dataSet.HasChanges() & saveToDB)
                    {
                        tandenModifier.SaveFKResponseMessage_V3(dataSet);
                    }
                }

                return returnResultType;
            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }
        }

        /// <summary>
        /// Maps a claim reply to a result code. Anything that no branch recognises, or a claim
        /// status other than D or M, stays OK.
        /// </summary>
        private Main.FKResponseResultType GetSubmitClaimResponseType(OPUS.DataAccess.Dental.TandenV8.GetMessageResponseType response)
        {
            Main.FKResponseResultType returnResultType = FKResponseResultType.OK;
            if (response.Item.GetType() == typeof(ErrorMessageType))
            {
                // Only the first entry of the error array is inspected: code "002" gives
                // TechnicalError and any other code gives NotOk. An empty array would throw
                // IndexOutOfRangeException.
                if (((ErrorMessageType)response.Item).error[0].errorcode == "002")
                    returnResultType = Main.FKResponseResultType.TechnicalError;
                else
                    returnResultType = Main.FKResponseResultType.NotOk;
            }
            else if (response.Item.GetType() == typeof(ClaimResponseType))
            {
                // A ClaimResponseType is NotOk as soon as it holds one failed reimbursement. The
                // array must be non-null for this check.
                if (((ClaimResponseType)response.Item).failedreimbursement.Length > 0)
                    returnResultType = Main.FKResponseResultType.NotOk;
            }
            else if (response.Item.GetType() == typeof(SubmitClaimResponse3Type))
            {
                SubmitClaimResponse3Type submitClaimResponse = (SubmitClaimResponse3Type)response.Item;
                // Status D maps to NotOk and status M to ManualHandling.
                if (submitClaimResponse.claimstatus == ClaimStatusType.D)
                    returnResultType = Main.FKResponseResultType.NotOk;
                else if (submitClaimResponse.claimstatus == ClaimStatusType.M)
                    returnResultType = Main.FKResponseResultType.ManualHandling;
            }
            else if (response.Item.GetType() == typeof(SubmitClaimResponse4Type))
            {
                SubmitClaimResponse4Type submitClaimResponse = (SubmitClaimResponse4Type)response.Item;
                // The same D and M mapping is repeated for versions 4, 5 and 6, because each
                // version is a separate type that needs its own cast to reach claimstatus.
                if (submitClaimResponse.claimstatus == ClaimStatusType.D)
                    returnResultType = Main.FKResponseResultType.NotOk;
                else if (submitClaimResponse.claimstatus == ClaimStatusType.M)
                    returnResultType = Main.FKResponseResultType.ManualHandling;
            }
            else if (response.Item.GetType() == typeof(SubmitClaimResponse5Type))
            {
                SubmitClaimResponse5Type submitClaimResponse = (SubmitClaimResponse5Type)response.Item;
                if (submitClaimResponse.claimstatus == ClaimStatusType.D)
                    returnResultType = Main.FKResponseResultType.NotOk;
                else if (submitClaimResponse.claimstatus == ClaimStatusType.M)
                    returnResultType = Main.FKResponseResultType.ManualHandling;
            }
            else if (response.Item.GetType() == typeof(SubmitClaimResponse6Type))
            {
                SubmitClaimResponse6Type submitClaimResponse = (SubmitClaimResponse6Type)response.Item;
                if (submitClaimResponse.claimstatus == ClaimStatusType.D)
                    returnResultType = Main.FKResponseResultType.NotOk;
                else if (submitClaimResponse.claimstatus == ClaimStatusType.M)
                    returnResultType = Main.FKResponseResultType.ManualHandling;
            }

            return returnResultType;
        }
        #endregion

        /// <summary>
        /// Sends a new subscription contract described by contractRow and, after a good reply,
        /// marks the contract as submitted. It returns the reply's request id, or Guid.Empty when
        /// VerifyData_V8 rejects the data or the row has no RequestID.
        /// </summary>
        public Guid TandenSubmitDentalcareContract_V8(DataRow contractRow, List<string> diagnosisList, string strUserSSN, int businessID, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OpusException opusException = null;
            ResponseType resultResponseType = null;
            TandenModifier tandenModifier = new TandenModifier();
            tandenModifier.LoginInfo = this.LoginInfo;

            try
            {
                string organizationNo = General.Functions.NotDBNullString(contractRow["OrganizationNumber"]);
                string strUserSsnNoDash = strUserSSN;
                int clinicID = General.Functions.NotDBNullInt(contractRow["ClinicID"]);
                // When VerifyData_V8 returns false, the method returns Guid.Empty before any
                // service call or database write.
                if (!this.VerifyData_V8(organizationNo, strUserSsnNoDash, clinicID.ToString(), "193801033907"))
                    return Guid.Empty;

                SubscriptionDentalCareNotificationRequest5Type subscriptionNotification = new SubscriptionDentalCareNotificationRequest5Type();
                SubscriptionDefinition2Type subscriptionDefinition = new SubscriptionDefinition2Type();
                ATBUsageType2 atbUsage = new ATBUsageType2();
                TandenService service = new TandenService(this.UrlEndpoint, WSCriticalTimeout);
                service.ClientCertificates.Add(this.GetTandenCertificate_V8(businessID));

                ItemChoiceType6 itemChoiceType = ItemChoiceType6.socialsecuritynumber;
                ForeignIdentityType foreignIdentityType = new ForeignIdentityType();
                // GetPatientIdentity_V8 sets itemChoiceType and foreignIdentityType through ref
                // and returns the identity string. It runs before the RequestID check, so it is
                // called even when the method then returns Guid.Empty.
                string patientIdentity = GetPatientIdentity_V8((int)contractRow["PatientActor_ID"], ref itemChoiceType, ref foreignIdentityType, country, displayedPersonalNo, euCertificate, passportNo);

                // The request id is taken from the row rather than generated, so the row must
                // already hold one.
                if (contractRow["RequestID"] == System.DBNull.Value)
                    return Guid.Empty;

                subscriptionNotification.requestid = contractRow["RequestID"].ToString();

                subscriptionNotification.productname = _productname;
                subscriptionNotification.versionnumber = _productVersion;
                subscriptionNotification.organizationnumber = contractRow["OrganizationNumber"].ToString().Replace("-", "");
                subscriptionNotification.organizationnumber = subscriptionNotification.organizationnumber.Replace(" ", "");
                subscriptionNotification.clinicid = contractRow["ClinicID"].ToString();
                subscriptionNotification.vendorname = _vendorname;

                subscriptionNotification.userid = strUserSSN.Replace("-", "");
                subscriptionNotification.shsinvokedinterface = RequestTypeShsinvokedinterface.SubscriptionDentalCarev4.ToString();
                // While the choice stays socialsecuritynumber, Item receives the foreign identity
                // object. Any other choice sends the returned identity string.
                if (itemChoiceType == ItemChoiceType6.socialsecuritynumber)
                    subscriptionNotification.Item = foreignIdentityType;
                else
                    subscriptionNotification.Item = patientIdentity;
                subscriptionNotification.externalid = contractRow["SeDentalCareContractMessageID"].ToString();
                // STBCause is sent only when NotDBNullInt reads it as greater than zero.
                if (General.Functions.NotDBNullInt(contractRow["STBCause"]) > 0)
                    subscriptionNotification.stbcause = contractRow["STBCause"].ToString();

                // StartDate and EndDate are cast directly, so a DBNull in either throws
                // InvalidCastException, which the catch wraps.
                subscriptionDefinition.startdate = ((DateTime)contractRow["StartDate"]);
                subscriptionDefinition.enddate = ((DateTime)contractRow["EndDate"]);

                // ATB usage is attached only when ATBDemand is positive. decimal.ToInt32 then
                // truncates toward zero, so 2.7 is sent as "2" and 0.5 is sent as "0".
                if (General.Functions.NotDBNullDecimal(contractRow["ATBDemand"]) > 0)
                {
                    int atbNr = decimal.ToInt32(General.Functions.NotDBNullDecimal(contractRow["ATBDemand"]));
                    atbUsage.atbnumber = atbNr.ToString(); ;
                    atbUsage.teethcount = contractRow["TeethCount"].ToString();
                    atbUsage.untreatedteethcount = contractRow["UntreatedTeethCount"].ToString();
                    subscriptionNotification.atbusage = atbUsage;
                }
                // Convert.ToInt32 rounds to the nearest integer, with ties going to the even one:
                // 1499.5 becomes "1500" and 1500.5 also becomes "1500".
                subscriptionDefinition.price = Convert.ToInt32((decimal)contractRow["ContractPrice"]).ToString();
                // The diagnosis codes are copied in list order. An empty list sends an empty
                // array.
                subscriptionDefinition.diagnosis = new string[diagnosisList.Count];
                for (int i = 0; i < diagnosisList.Count; i++)
                    subscriptionDefinition.diagnosis[i] = diagnosisList[i].ToString();

                subscriptionNotification.Item1 = subscriptionDefinition;
                resultResponseType = service.FKTVSubscriptionDentalCarev5(subscriptionNotification);

                // A null reply or an ErrorResponseType is turned into an OpusException but thrown
                // only after the try block, so GetOpusException does not wrap it a second time.
                if (resultResponseType == null)
                {
                    opusException = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (resultResponseType.GetType() == typeof(ErrorResponseType))
                {
                    opusException = GetOpusException_V8((ErrorResponseType)resultResponseType, true);
                }
            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }

            if (opusException != null)
            {
                throw opusException;
            }

            // The database step is reached only after a reply without error. If it throws, the
            // service call has already been made.
            SqlConnection sqlConn = null;
            try
            {
                sqlConn = new SqlConnection(this.LoginInfo.ConnectionString);
                sqlConn.Open();
                // The contract id and the message id identify what is marked submitted. The
                // connection is passed by ref and closed in finally. new Guid throws if the
                // reply's requestid is not GUID text.
                tandenModifier.SaveSubmittedDentalCareContract_V3(contractRow["SeDentalCareContractID"].ToString(), contractRow["SeDentalCareContractMessageID"].ToString(), ref sqlConn);
                return new Guid(resultResponseType.requestid);
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                if (sqlConn != null)
                    sqlConn.Close();
            }
        }

        /// <summary>
        /// Sends a change to an existing contract, identified by DentalCareContractID. The change
        /// is either a cancellation flag or a new end date, and the contract is then marked
        /// submitted the same way as in TandenSubmitDentalcareContract_V8.
        /// </summary>
        public Guid TandenModifyDentalCareContract_V8(DataRow contractRow, string strUserSSN, int businessID, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OpusException opusException = null;
            ResponseType resultResponseType = null;
            TandenModifier tandenModifier = new TandenModifier();
            tandenModifier.LoginInfo = this.LoginInfo;

            try
            {
                string organizationNo = General.Functions.NotDBNullString(contractRow["OrganizationNumber"]);
                string strUserSsnNoDash = strUserSSN;
                int clinicID = General.Functions.NotDBNullInt(contractRow["ClinicID"]);
                if (!this.VerifyData_V8(organizationNo, strUserSsnNoDash, clinicID.ToString(), "193801033907"))
                    return Guid.Empty;

                bool? cancelContract = null;
                DateTime? changedEndDate = null;

                // CancelContract takes precedence: ChangedEndDate is read only when CancelContract
                // is DBNull. A row with CancelContract false and a date therefore sends false, not
                // the date.
                if (contractRow["CancelContract"] != System.DBNull.Value)
                    cancelContract = (bool)contractRow["CancelContract"];
                else if (contractRow["ChangedEndDate"] != System.DBNull.Value)
                    changedEndDate = (DateTime)contractRow["ChangedEndDate"];

                // With neither value present nothing is sent, and Guid.Empty is returned.
                if (cancelContract == null && changedEndDate == null)
                    return Guid.Empty;

                SubscriptionDentalCareNotificationRequest5Type subscriptionNotification = new SubscriptionDentalCareNotificationRequest5Type();
                // This definition type carries the contract id and a single Item, which ends up
                // holding either a bool or a DateTime.
                SubscriptionDefinition4Type subscriptionDefinition = new SubscriptionDefinition4Type();
                TandenService service = new TandenService(this.UrlEndpoint, WSCriticalTimeout);
                service.ClientCertificates.Add(this.GetTandenCertificate_V8(businessID));

                ItemChoiceType6 itemChoiceType = ItemChoiceType6.socialsecuritynumber;
                ForeignIdentityType foreignIdentityType = new ForeignIdentityType();
                string patientIdentity = GetPatientIdentity_V8((int)contractRow["PatientActor_ID"], ref itemChoiceType, ref foreignIdentityType, country, displayedPersonalNo, euCertificate, passportNo);

                if (contractRow["RequestID"] == System.DBNull.Value)
                    return Guid.Empty;

                subscriptionNotification.requestid = contractRow["RequestID"].ToString();

                subscriptionNotification.productname = _productname;
                subscriptionNotification.versionnumber = _productVersion;
                subscriptionNotification.organizationnumber = contractRow["OrganizationNumber"].ToString().Replace("-", "");
                subscriptionNotification.organizationnumber = subscriptionNotification.organizationnumber.Replace(" ", "");
                subscriptionNotification.clinicid = contractRow["ClinicID"].ToString();
                subscriptionNotification.vendorname = _vendorname;

                subscriptionNotification.userid = strUserSSN.Replace("-", "");
                subscriptionNotification.shsinvokedinterface = RequestTypeShsinvokedinterface.SubscriptionDentalCarev4.ToString();
                if (itemChoiceType == ItemChoiceType6.socialsecuritynumber)
                    subscriptionNotification.Item = foreignIdentityType;
                else
                    subscriptionNotification.Item = patientIdentity;
                subscriptionNotification.externalid = contractRow["SeDentalCareContractMessageID"].ToString();

                subscriptionDefinition.contractid = contractRow["DentalCareContractID"].ToString();
                
                // Exactly one of the two nullables is non-null at this point, so Item receives
                // that boxed value.
                if (cancelContract != null)
                {
                    subscriptionDefinition.Item = cancelContract;
                }
                else
                {
                    subscriptionDefinition.Item = changedEndDate;
                }

                subscriptionNotification.Item1 = subscriptionDefinition;
                resultResponseType = service.FKTVSubscriptionDentalCarev5(subscriptionNotification);

                if (resultResponseType == null)
                {
                    opusException = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (resultResponseType.GetType() == typeof(ErrorResponseType))
                {
                    opusException = GetOpusException_V8((ErrorResponseType)resultResponseType, true);
                }
            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }

            if (opusException != null)
            {
                throw opusException;
            }

            SqlConnection sqlConn = null;
            try
            {
                sqlConn = new SqlConnection(this.LoginInfo.ConnectionString);
                sqlConn.Open();
                // A successful modification is recorded with the same call as a new submission.
                tandenModifier.SaveSubmittedDentalCareContract_V3(contractRow["SeDentalCareContractID"].ToString(), contractRow["SeDentalCareContractMessageID"].ToString(), ref sqlConn);
                return new Guid(resultResponseType.requestid);
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                if (sqlConn != null)
                    sqlConn.Close();
            }
        }

        /// <summary>
        /// Sends a payment notification for the first row of SEDentalCareContract in ds, using the
        /// v3 interface name. It marks that contract as submitted and returns the reply's request
        /// id, or Guid.Empty when the table has no rows.
        /// </summary>
        public Guid TandenUpdateSubscription_V8(string strUserSSN, int businessID, string organizationNo, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OpusException opusException = null;
            ResponseType resultResponseType = null;
            TandenModifier tandenModifier = new TandenModifier();
            tandenModifier.LoginInfo = this.LoginInfo;

            try
            {
                // Only Rows[0] is used, so any further rows are ignored. A missing table throws,
                // and the catch wraps it.
                if (ds.Tables["SEDentalCareContract"].Rows.Count < 1)
                    return Guid.Empty;

                SubscriptionDentalCareNotificationRequest5Type subscriptionNotification = new SubscriptionDentalCareNotificationRequest5Type();
                SubscriptionPayment4Type subscriptionPayment = new SubscriptionPayment4Type();
                ATBUsageType2 atbUsage = new ATBUsageType2();
                TandenService service = new TandenService(this.UrlEndpoint, WSCriticalTimeout);
                service.ClientCertificates.Add(this.GetTandenCertificate_V8(businessID));

                ItemChoiceType6 itemChoiceType = ItemChoiceType6.socialsecuritynumber;
                string patientIdentity = string.Empty;

                DataRow contractRow = null;
                contractRow = ds.Tables["SEDentalCareContract"].Rows[0];

                ForeignIdentityType foreignIdentityType = new ForeignIdentityType();
                patientIdentity = GetPatientIdentity_V8((int)contractRow["PatientActor_ID"], ref itemChoiceType, ref foreignIdentityType, country, displayedPersonalNo, euCertificate, passportNo);

                // Unlike the submit and modify paths, RequestID is not checked for DBNull here.
                subscriptionNotification.requestid = contractRow["RequestID"].ToString();
                subscriptionNotification.productname = _productname;
                subscriptionNotification.versionnumber = _productVersion;
                // The organisation number comes from the parameter, not from the row.
                subscriptionNotification.organizationnumber = organizationNo.Replace("-", "");
                subscriptionNotification.organizationnumber = subscriptionNotification.organizationnumber.Replace(" ", "");
                subscriptionNotification.clinicid = contractRow["CliniCID"].ToString();
                subscriptionNotification.vendorname = _vendorname;

                subscriptionNotification.userid = strUserSSN.Replace("-", "");
                subscriptionNotification.shsinvokedinterface = RequestTypeShsinvokedinterface.SubscriptionDentalCarev3.ToString();
                if (itemChoiceType == ItemChoiceType6.socialsecuritynumber)
                    subscriptionNotification.Item = foreignIdentityType;
                else
                    subscriptionNotification.Item = patientIdentity;

                subscriptionNotification.externalid = contractRow["SeDentalCareContractMessageID"].ToString();

                subscriptionPayment.contractid = contractRow["DentalcareContractID"].ToString();
                subscriptionNotification.Item1 = subscriptionPayment;

                // ATBDemand is truncated before the test, so 0.5 becomes 0 and no ATB usage is
                // sent. The submit path would send "0" for the same value.
                int atbNr = decimal.ToInt32(General.Functions.NotDBNullDecimal(contractRow["ATBDemand"]));
                if (atbNr > 0)
                {
                    atbUsage.atbnumber = atbNr.ToString();
                    atbUsage.teethcount = contractRow["TeethCount"].ToString();
                    atbUsage.untreatedteethcount = contractRow["UntreatedTeethCount"].ToString();
                    subscriptionNotification.atbusage = atbUsage;
                }

                // The STB cause is sent only when both STBAmount and STBCause are present; the
                // amount itself is not sent.
                if (contractRow["STBAmount"] != System.DBNull.Value && contractRow["STBCause"] != System.DBNull.Value)
                {
                    subscriptionNotification.stbcause = contractRow["STBCause"].ToString();
                }
                resultResponseType = service.FKTVSubscriptionDentalCarev5(subscriptionNotification);

                if (resultResponseType == null)
                {
                    opusException = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (resultResponseType.GetType() == typeof(ErrorResponseType))
                {
                    opusException = GetOpusException_V8((ErrorResponseType)resultResponseType, true);
                }
            }
            catch (Exception exc)
            {
                throw GetOpusException(exc);
            }

            if (opusException != null)
            {
                throw opusException;
            }

            try
            {
                // Rows[0] is the same row used to build the request, so the submitted mark matches
                // what was sent.
                DataRow row = ds.Tables["SEDentalCareContract"].Rows[0];
                SqlConnection sqlConn = new SqlConnection(this.LoginInfo.ConnectionString);
                sqlConn.Open();
                tandenModifier.SaveSubmittedDentalCareContract_V3(row["SeDentalCareContractID"].ToString(), row["SeDentalCareContractMessageID"].ToString(), ref sqlConn);
                sqlConn.Close();
                return new Guid(resultResponseType.requestid);
            }
            catch (Exception exc)
            {
                throw exc;
            }
        }

        /// <summary>
        /// Runs the save in its own transaction. On any failure it rolls back and rethrows.
        /// </summary>
        public DataSet SaveDentalCareContract_V8(DataSet dsToSave)
        {
            SqlTransaction trans = null;
            SqlConnection sqlConn = null;

            try
            {
                // The connection and transaction opened here are handed by ref to the overload
                // that does the writes. Commit runs only if that overload returns without
                // throwing.
                sqlConn = new SqlConnection(this.LoginInfo.ConnectionString);
                sqlConn.Open();
                trans = sqlConn.BeginTransaction();

                DataSet retVal = SaveDentalCareContract_V8(dsToSave, ref trans, ref sqlConn);
                trans.Commit();
                return retVal;
            }
            catch (Exception)
            {
                if (trans != null)
                    trans.Rollback();
                throw;
            }
            finally
            {
                if (sqlConn != null)
                    sqlConn.Close();
            }
        }

        /// <summary>
        /// Writes pending changes with the caller's connection and transaction, in a fixed order.
        /// Deleted diagnosis rows go first, then deleted message rows, then the contract table,
        /// then added or modified diagnosis and message rows. The returned set has all changes
        /// accepted.
        /// </summary>
        public DataSet SaveDentalCareContract_V8(DataSet dsToSave, ref SqlTransaction sqlTransaction, ref SqlConnection sqlConn)
        {
            try
            {
                TandenModifier tandenModifier = new TandenModifier();
                tandenModifier.LoginInfo = this.LoginInfo;
                // This snapshot is taken before any write and holds only deleted rows. It is null
                // when there are none.
                DataSet dsChanges = dsToSave.GetChanges(DataRowState.Deleted);
                DataSet dsMappingChanges = null;

                if (dsChanges != null && dsChanges.Tables.Contains("SeDentalCareContractDiagnosis") && dsChanges.Tables["SeDentalCareContractDiagnosis"].Rows.Count > 0)
                {
                    // dsChanges is replaced by the modifier's result, so the message-deletion
                    // check below looks at that returned set.
                    dsChanges = tandenModifier.UpdateSeDentalCareContractDiagnosis_V3(sqlConn, sqlTransaction, dsChanges);
                }

                if (dsChanges != null && dsChanges.Tables.Contains("SeDentalCareContractMessage") && dsChanges.Tables["SeDentalCareContractMessage"].Rows.Count > 0)
                {
                    dsChanges = tandenModifier.UpdateSeDentalCareContractMessage_V3(sqlConn, sqlTransaction, dsChanges);
                }

                // The whole data set goes to the contract update, and its result replaces
                // dsToSave. Later steps read from that result.
                if (dsToSave != null && dsToSave.Tables.Contains("SeDentalCareContract") && dsToSave.Tables["SeDentalCareContract"].Rows.Count > 0)
                {
                    dsToSave = tandenModifier.UpdateSeDentalCareContract_V3(sqlConn, sqlTransaction, dsToSave);
                }

                // The second snapshot is taken after the contract write and collects added and
                // modified rows only.
                dsMappingChanges = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);

                if (dsMappingChanges != null && dsMappingChanges.Tables.Contains("SeDentalCareContractDiagnosis") && dsMappingChanges.Tables["SeDentalCareContractDiagnosis"].Rows.Count > 0)
                {
                    dsMappingChanges = tandenModifier.UpdateSeDentalCareContractDiagnosis_V3(sqlConn, sqlTransaction, dsMappingChanges);
                    // The saved rows are merged back so dsToSave carries the values the modifier
                    // returns before changes are accepted.
                    dsToSave.Merge(dsMappingChanges.Tables["SeDentalCareContractDiagnosis"]);
                }

                if (dsMappingChanges != null && dsMappingChanges.Tables.Contains("SeDentalCareContractMessage") && dsMappingChanges.Tables["SeDentalCareContractMessage"].Rows.Count > 0)
                {
                    // Message inserts and updates go through the _V4 method, while message
                    // deletions above use _V3. dsMappingChanges was already replaced by the
                    // diagnosis step.
                    dsMappingChanges = tandenModifier.UpdateSeDentalCareContractMessage_V4(sqlConn, sqlTransaction, dsMappingChanges);
                    dsToSave.Merge(dsMappingChanges.Tables["SeDentalCareContractMessage"]);
                }

                // AcceptChanges marks every row Unchanged and removes deleted rows, so the
                // returned set has nothing left pending.
                dsToSave.AcceptChanges();
            }
            catch (Exception ex)
            {
                throw ex;
            }

            return dsToSave;
        }

        /// <summary>
        /// Unpacks a subscription from the service into arguments for the overload. A null
        /// subscription passes empty strings, price -1, today's date as both start and end, and an
        /// empty diagnosis list.
        /// </summary>
        public DataSet UpdateDentalCareContractInfo_V8(OPUS.DataAccess.Dental.TandenV8.SubscriptionShow3Type subscription, int patientActorID, string orgNo)
        {
            if (subscription != null)
            {
                List<string> diagnosisList = new List<string>();
                // A null diagnosis array leaves the list empty.
                if (subscription.diagnosis != null)
                {
                    for (int diagIndex = 0; diagIndex < subscription.diagnosis.Length; diagIndex++)
                        diagnosisList.Add(subscription.diagnosis[diagIndex]);
                }
                // Without a care provider the price is passed as -1 and never parsed. Otherwise
                // decimal.Parse reads it with the current culture and throws on text that is not a
                // number.
                if (subscription.careproviderid == null)
                    return UpdateDentalCareContractInfo_V8(patientActorID, null, subscription.contractid, orgNo, -1, subscription.startdate, subscription.enddate, diagnosisList);
                else
                    return UpdateDentalCareContractInfo_V8(patientActorID, subscription.careproviderid, subscription.contractid, orgNo, decimal.Parse(subscription.price), subscription.startdate, subscription.enddate, diagnosisList);
            }
            else
                return UpdateDentalCareContractInfo_V8(patientActorID, "", "", "", -1, System.DateTime.Today, System.DateTime.Today, new List<string>());
        }
    }
}
