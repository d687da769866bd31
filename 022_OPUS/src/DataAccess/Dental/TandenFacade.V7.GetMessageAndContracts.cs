/*
 * Talks to the dental web service through TandenService, always over a client certificate chosen
 * by business ID. It tests connectivity, fetches queued response messages, and submits or modifies
 * dental care contracts. Each request is stamped with the shared product name, version and vendor
 * fields and a normalised organisation number and user ID. Fetched messages are serialised into a
 * cloned SeFKResponseMessage table, tagged with an FKResoponseType code and saved through
 * TandenModifier. Claim and error messages can also be mapped to an FKResponseResultType. The
 * contract methods call VerifyData_V7 first and mark the contract row as submitted in the database
 * only after the service has accepted the request.
 */
using System;
using System.IO;
using System.Windows.Forms;
using System.Data;
using System.Data.SqlClient;
using System.Xml.Serialization;
using System.Collections.Generic;
using System.Runtime.Serialization.Formatters.Binary;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Security.Cryptography;
using System.Security.Cryptography.X509Certificates;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.General;
using OPUS.Main;
namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Returns the requestid from the service's receipt as a Guid. Returns Guid.Empty when
        /// verification fails or the receipt is null; any exception on the way is rethrown after
        /// wrapping by GetOpusException.
        /// </summary>
        public System.Guid TandenTestConnectivity_V7(string strUserSSN, int businessID, string organizationNo)
        {
            // A failed check returns before any service object is built, so nothing is sent.
            if (!this.VerifyData_V7(organizationNo, strUserSSN, "33399699", "193801033907"))
            {
                return Guid.Empty;
            }

            RequestType request;
            ReceiptType receipt;
            Guid requestGuid;

            try
            {
                request = new RequestType();

                // Uses the default timeout here, while the message and contract calls below use
                // WSCriticalTimeout.
                TandenService wsTanden = new TandenService(this.UrlEndpoint, this.WSDefaultTimeout);
                // The certificate depends on businessID, so each business authenticates with its
                // own certificate.
                wsTanden.ClientCertificates.Add(this.GetTandenCertificate_V7(businessID));

                //Create the new RequestType object with the useful fields
                request.requestid = Guid.NewGuid().ToString();
                request.productname = _productname;
                request.versionnumber = _productVersion;
                // Hyphens and then spaces are removed, so "12-34 56" becomes "123456".
                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.vendorname = _vendorname;
                // Only hyphens are stripped from the user ID; spaces stay.
                request.userid = strUserSSN.Replace("-", "");
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.TestConnectivity.ToString();

                receipt = wsTanden.FKTVTestConnectivity(request);

                // new Guid throws FormatException if receipt.requestid is not in Guid format; the
                // catch below wraps it.
                if (receipt != null)
                    requestGuid = new Guid(receipt.requestid);
                else
                    requestGuid = Guid.Empty;
            }
            catch (Exception e)
            {
                throw GetOpusException(e);
            }

            return requestGuid;
        }

        /// <summary>
        /// Handles the TVGetMessage requests
        /// </summary>
        public int TandenGetMessage_V7(string strUserSSN, int businessID, string organizationNo, string clinicID)
        {
            //Call overloaded method
            return this.TandenGetMessage_V7(strUserSSN, businessID, organizationNo, clinicID, FKResoponseType.None, Guid.Empty);
        }

        /// <summary>
        /// Fetches one specific message by requestID and counts unhandled messages of every type
        /// (FKResoponseType.None).
        /// </summary>
        public int TandenGetMessage_V7(string strUserSSN, int businessID, string organizationNo, string clinicID, Guid requestID)
        {
            return this.TandenGetMessage_V7(strUserSSN, businessID, organizationNo, clinicID, FKResoponseType.None, requestID);
        }

        /// <summary>
        /// Handles the TVGetMessage requests
        /// </summary>
        public int TandenGetMessage_V7(string strUserSSN, int businessID, string organizationNo, string clinicID, FKResoponseType responseType, Guid requestID)
        {
            // Pulls messages from the service, stores each one as an unhandled SeFKResponseMessage
            // row, and then returns the database count of unhandled messages of responseType. With
            // an empty requestID it keeps fetching until the queue is empty. With a specific
            // requestID it fetches once.
            try
            {
                GetMessageRequestType request = new GetMessageRequestType();

                // Fetcher and modifier both need the caller's LoginInfo before any database call.
                TandenService wsTanden = new TandenService(this.UrlEndpoint, this.WSCriticalTimeout);

                TandenFetcher tandenFetcherObj = new TandenFetcher();
                tandenFetcherObj.LoginInfo = base.LoginInfo;
                TandenModifier tandenModifierObj = new TandenModifier();
                tandenModifierObj.LoginInfo = base.LoginInfo;

                GetMessageResponseType response = null;
                DataRow responseRow = null;

                wsTanden.ClientCertificates.Add(this.GetTandenCertificate_V7(businessID));

                //Create the new RequestType object with the useful fields
                request.requestid = Guid.NewGuid().ToString();
                request.productname = _productname;
                request.versionnumber = _productVersion;
                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                // The clinic ID only has spaces removed, unlike the organisation number, which
                // also loses hyphens.
                request.clinicid = clinicID.Replace(" ", "");
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.GetMessage.ToString();

                // A null messagerequestid asks for no particular message; otherwise the given
                // request's message is asked for.
                if (requestID != Guid.Empty)
                    request.messagerequestid = requestID.ToString();
                else
                    request.messagerequestid = null;

                // Passing -1 as the business ID serves only to get the table layout. Clone copies
                // the schema without rows, and customerDS stays an empty template for every later
                // message.
                DataSet customerDS = tandenFetcherObj.GetUnhandeledMessagesByBusinessID_V3(-1, FKResoponseType.None);
                DataSet tmpDS = customerDS.Clone();

                MemoryStream dsMemoryStream = null;

                // The loop ends when a response is kept non-null. That happens for a specific
                // requestID after one message, or when the requestid matches Guid.Empty's text and
                // the message is skipped. A QueueEmptyResponseType reply exits through the break.
                while (response == null)
                {
                    response = wsTanden.FKTVGetMessage(request);

                    // Indicate that we don't want any more message
                    if (response.Item.GetType() == typeof(QueueEmptyResponseType))
                    {
                        // An empty queue stores nothing, so the count returned afterwards reflects
                        // only earlier saves.
                        break;
                    }

                    // Make sure we got a valid response message
                    if (response.requestid != Guid.Empty.ToString())
                    {
                        // Neither serializer is used later; the stored bytes come from the
                        // BinaryFormatter below.
                        if (response.Item.GetType() == typeof(ErrorResponseType))
                        {
                            XmlSerializer errSer = new XmlSerializer(typeof(ErrorResponseType));
                        }
                        else
                        {
                            XmlSerializer resSer = new XmlSerializer(typeof(GetMessageResponseType));
                        }

                        // Add the xml message to the data set
                        responseRow = tmpDS.Tables["SeFKResponseMessage"].NewRow();

                        // The XMLMessage column receives BinaryFormatter bytes of the whole
                        // response, not XML text, so readers of that column must deserialize with
                        // BinaryFormatter.
                        dsMemoryStream = new MemoryStream();

                        BinaryFormatter bf = new BinaryFormatter();
                        bf.Serialize(dsMemoryStream, response);

                        // The row key is the inner item's requestid when it is set, otherwise a
                        // fresh Guid. A non-Guid string here throws and is wrapped by the catch.
                        if (response.Item.requestid != Guid.Empty.ToString())
                            responseRow["SeFKResponseMessageGUID"] = new Guid(response.Item.requestid);
                        else
                            responseRow["SeFKResponseMessageGUID"] = Guid.NewGuid();

                        responseRow["XMLMessage"] = dsMemoryStream.ToArray();

                        dsMemoryStream.Close();

                        // Find out what type of GetMessageResponseType it is
                        if (response.Item.GetType() == typeof(ClaimResponseType) || response.Item.GetType() == typeof(SubmitClaimResponse3Type) || response.Item.GetType() == typeof(SubmitClaimResponse4Type) || response.Item.GetType() == typeof(SubmitClaimResponse5Type))
                        {
                            responseRow["ResponseType"] = (int)FKResoponseType.Claim;
                        }

                        if (response.Item.GetType() == typeof(PreAssessmentClaimResponse3Type) || response.Item.GetType() == typeof(PreAssessmentClaimResponse4Type))
                        {
                            responseRow["ResponseType"] = (int)FKResoponseType.PreAssessment;
                        }

                        if (response.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponse4Type))
                        {
                            responseRow["ResponseType"] = (int)FKResoponseType.Subscription;
                        }

                        if (response.Item.GetType() == typeof(PaymentSpecificationResponse2Type) || response.Item.GetType() == typeof(PaymentSpecificationResponse3Type))
                        {
                            responseRow["ResponseType"] = (int)FKResoponseType.Payment;
                        }

                        // ErrorMessageType is the item type checked here; ErrorResponseType above
                        // only picks a serializer.
                        if (response.Item.GetType() == typeof(ErrorMessageType))
                        {
                            responseRow["ResponseType"] = (int)FKResoponseType.Error;
                        }

                        if (response.Item.GetType() == typeof(TestRoundTripResponseType))
                        {
                            responseRow["ResponseType"] = (int)FKResoponseType.TestRoundTrip;
                        }

                        if (response.Item.GetType() == typeof(ReverseClaimResponseType))
                        {
                            responseRow["ResponseType"] = (int)FKResoponseType.ReverseClaim;
                        }

                        if (response.Item.GetType() == typeof(ReverseClaimResponse2Type))
                        {
                            responseRow["ResponseType"] = (int)FKResoponseType.ReverseClaim2;
                        }

                        if (response.Item.GetType() == typeof(SendAttachmentResponse2Type))
                        {
                            responseRow["ResponseType"] = (int)FKResoponseType.SendAttachmentResponse;
                        }

                        if (response.Item.GetType() == typeof(PreAssessmentSTBResponse3Type))
                        {
                            responseRow["ResponseType"] = (int)FKResoponseType.PreAssessmentSTB;
                        }

                        responseRow["Business_ID"] = businessID;
                        responseRow["ReceivedTime"] = System.DateTime.Now;
                        // Handled = 0 is what makes the row count as unhandled in the count
                        // returned at the end.
                        responseRow["Handled"] = 0;

                        tmpDS.Tables["SeFKResponseMessage"].Rows.Add(responseRow);

                        // Save to database
                        if (tmpDS.HasChanges())
                        {
                            // Each message is saved before the next fetch, so rows already stored
                            // survive a later service failure.
                            tandenModifierObj.SaveFKResponseMessage_V3(tmpDS);
                        }

                        // Fetch next message if requestID is empty
                        if (requestID == Guid.Empty)
                        {
                            // Clearing response is what drives the loop to fetch again; with a
                            // specific requestID the loop ends after this message.
                            response = null;
                            tmpDS = null;
                        }

                        // A fresh empty clone stops rows that were already saved from being passed
                        // to the next save.
                        tmpDS = customerDS.Clone();
                    }
                }

                // The count comes from the database and includes unhandled rows stored before this
                // call, not just those fetched now.
                return tandenFetcherObj.GetUnhandledMessagesCount_V3(responseType);
            }
            catch (Exception e)
            {
                throw GetOpusException(e);
            }
        }

        /// <summary>
        /// Handles the TVGetMessage requests
        /// </summary>
        public FKResponseResultType TandenGetMessage_V7(string strUserSSN, int businessID, string organizationNo, string clinicID, Guid requestID, bool saveToDB)
        {
            // Fetches a single message, never loops, and reports its outcome as an
            // FKResponseResultType. An empty queue gives None. Claim and error items are mapped by
            // GetSubmitClaimResponseType, and every other case gives OK. saveToDB decides whether
            // the built row is persisted.
            try
            {
                GetMessageRequestType request = new GetMessageRequestType();

                TandenService wsTanden = new TandenService(this.UrlEndpoint, this.WSCriticalTimeout);

                TandenFetcher tandenFetcherObj = new TandenFetcher();
                tandenFetcherObj.LoginInfo = base.LoginInfo;
                TandenModifier tandenModifierObj = new TandenModifier();
                tandenModifierObj.LoginInfo = base.LoginInfo;

                GetMessageResponseType response = null;
                DataRow responseRow = null;

                wsTanden.ClientCertificates.Add(this.GetTandenCertificate_V7(businessID));

                // OK stays the result unless the queue is empty or a claim or error item changes
                // it.
                FKResponseResultType resultType = FKResponseResultType.OK;

                //create new RequestType object
                request.requestid = Guid.NewGuid().ToString();
                request.productname = _productname;
                request.versionnumber = _productVersion;
                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.clinicid = clinicID.Replace(" ", "");
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.GetMessage.ToString();
                // messagerequestid is always set here; Guid.Empty is sent as its string form
                // rather than null.
                request.messagerequestid = requestID.ToString();

                // Only the schema is kept; the clone holds at most the one row built below.
                DataSet responseDS = tandenFetcherObj.GetUnhandeledMessagesByBusinessID_V3(-1, FKResoponseType.None).Clone();
                MemoryStream dsMemoryStream = null;

                response = wsTanden.FKTVGetMessage(request);

                if (response.Item.GetType() == typeof(QueueEmptyResponseType))
                {
                    resultType = FKResponseResultType.None;
                }
                else
                {
                    // Make sure we got a valid response message
                    if (response.requestid != Guid.Empty.ToString())
                    {
                        if (response.Item.GetType() == typeof(ErrorResponseType))
                        {
                            // These serializers are never used; storage uses the BinaryFormatter
                            // below.
                            XmlSerializer errSer = new XmlSerializer(typeof(ErrorResponseType));
                        }
                        else
                        {
                            XmlSerializer resSer = new XmlSerializer(typeof(GetMessageResponseType));
                        }

                        // Add the xml message to the data set
                        responseRow = responseDS.Tables["SeFKResponseMessage"].NewRow();

                        dsMemoryStream = new MemoryStream();

                        BinaryFormatter bf = new BinaryFormatter();
                        // Same binary layout as the looping overload, so rows from both methods
                        // can be read the same way.
                        bf.Serialize(dsMemoryStream, response);

                        if (response.Item.requestid != Guid.Empty.ToString())
                            responseRow["SeFKResponseMessageGUID"] = new Guid(response.Item.requestid);
                        else
                            responseRow["SeFKResponseMessageGUID"] = Guid.NewGuid();

                        responseRow["XMLMessage"] = dsMemoryStream.ToArray();

                        dsMemoryStream.Close();

                        // Find out what type of GetMessageResponseType it is
                        if (response.Item.GetType() == typeof(ClaimResponseType) || response.Item.GetType() == typeof(SubmitClaimResponse3Type) || response.Item.GetType() == typeof(SubmitClaimResponse4Type) || response.Item.GetType() == typeof(SubmitClaimResponse5Type))
                        {
                            responseRow["ResponseType"] = (int)FKResoponseType.Claim;
                            // Only claim and error responses change the result. Every other
                            // stored type reports OK, and an invalid empty requestid also stays OK.
                            resultType = GetSubmitClaimResponseType(response);
                        }

                        if (response.Item.GetType() == typeof(PreAssessmentClaimResponse3Type) || response.Item.GetType() == typeof(PreAssessmentClaimResponse4Type))
                        {
                            responseRow["ResponseType"] = (int)FKResoponseType.PreAssessment;
                        }

                        if (response.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponse4Type))
                        {
                            responseRow["ResponseType"] = (int)FKResoponseType.Subscription;
                        }

                        if (response.Item.GetType() == typeof(PaymentSpecificationResponse2Type) || response.Item.GetType() == typeof(PaymentSpecificationResponse3Type))
                        {
                            responseRow["ResponseType"] = (int)FKResoponseType.Payment;
                        }

                        if (response.Item.GetType() == typeof(ErrorMessageType))
                        {
                            responseRow["ResponseType"] = (int)FKResoponseType.Error;
                            // For ErrorMessageType the helper yields TechnicalError or NotOk
                            // depending on the first error code.
                            resultType = GetSubmitClaimResponseType(response);
                        }

                        if (response.Item.GetType() == typeof(TestRoundTripResponseType))
                        {
                            responseRow["ResponseType"] = (int)FKResoponseType.TestRoundTrip;
                        }

                        if (response.Item.GetType() == typeof(ReverseClaimResponseType))
                        {
                            responseRow["ResponseType"] = (int)FKResoponseType.ReverseClaim;
                        }

                        if (response.Item.GetType() == typeof(ReverseClaimResponse2Type))
                        {
                            responseRow["ResponseType"] = (int)FKResoponseType.ReverseClaim2;
                        }

                        if (response.Item.GetType() == typeof(SendAttachmentResponse2Type))
                        {
                            responseRow["ResponseType"] = (int)FKResoponseType.SendAttachmentResponse;
                        }

                        if (response.Item.GetType() == typeof(PreAssessmentSTBResponse3Type))
                        {
                            responseRow["ResponseType"] = (int)FKResoponseType.PreAssessmentSTB;
                        }

                        responseRow["Business_ID"] = businessID;
                        responseRow["ReceivedTime"] = System.DateTime.Now;
                        responseRow["Handled"] = 0;

                        responseDS.Tables["SeFKResponseMessage"].Rows.Add(responseRow);

                        // Save to database
                        if (responseDS.HasChanges() & saveToDB)
                        {
                            tandenModifierObj.SaveFKResponseMessage_V3(responseDS);
                        }
                    }
                }

                return resultType;
            }
            catch (Exception e)
            {
                throw GetOpusException(e);
            }
        }

        /// <summary>
        /// Maps a response item to a result. ErrorMessageType gives TechnicalError when the first
        /// error code is "002" and NotOk otherwise. ClaimResponseType gives NotOk when any failed
        /// reimbursement is listed. Submit claim versions 3 to 5 give NotOk for status D and
        /// ManualHandling for status M. Everything else gives OK.
        /// </summary>
        private FKResponseResultType GetSubmitClaimResponseType(GetMessageResponseType response)
        {
            FKResponseResultType resultType = FKResponseResultType.OK;

            if (response.Item.GetType() == typeof(ErrorMessageType))
            {
                // Only the first error is inspected; an empty error array throws
                // IndexOutOfRangeException, which the callers wrap.
                if (((ErrorMessageType)response.Item).error[0].errorcode == "002")
                {
                    resultType = FKResponseResultType.TechnicalError;
                }
                else
                {
                    resultType = FKResponseResultType.NotOk;
                }
            }
            else if(response.Item.GetType() == typeof(ClaimResponseType))
            {
                // Any entry at all, for example one failed reimbursement out of five, makes the
                // whole claim NotOk.
                if (((ClaimResponseType)response.Item).failedreimbursement.Length > 0)
                {
                    resultType = FKResponseResultType.NotOk;
                }
            }
            else if (response.Item.GetType() == typeof(SubmitClaimResponse3Type))
            {
                SubmitClaimResponse3Type submitClaimT = (SubmitClaimResponse3Type)response.Item;

                // Statuses other than D and M leave the result at OK.
                if (submitClaimT.claimstatus == ClaimStatusType.D)
                {
                    resultType = FKResponseResultType.NotOk;
                }
                else if (submitClaimT.claimstatus == ClaimStatusType.M)
                {
                    resultType = FKResponseResultType.ManualHandling;
                }
            }
            else if (response.Item.GetType() == typeof(SubmitClaimResponse4Type))
            {
                SubmitClaimResponse4Type submitClaimT4 = (SubmitClaimResponse4Type)response.Item;

                if (submitClaimT4.claimstatus == ClaimStatusType.D)
                {
                    resultType = FKResponseResultType.NotOk;
                }
                else if (submitClaimT4.claimstatus == ClaimStatusType.M)
                {
                    resultType = FKResponseResultType.ManualHandling;
                }
            }
            else if (response.Item.GetType() == typeof(SubmitClaimResponse5Type))
            {
                // Version 5 uses the same D and M mapping as versions 3 and 4.
                SubmitClaimResponse5Type submitClaimT4 = (SubmitClaimResponse5Type)response.Item;

                if (submitClaimT4.claimstatus == ClaimStatusType.D)
                {
                    resultType = FKResponseResultType.NotOk;
                }
                else if (submitClaimT4.claimstatus == ClaimStatusType.M)
                {
                    resultType = FKResponseResultType.ManualHandling;
                }
            }

            return resultType;
        }

        /// <summary>
        /// Sends a new subscription contract built from contractRow and diagnosisList. It returns
        /// the service's requestid as a Guid after marking the contract as submitted in the
        /// database. Guid.Empty means verification failed or the row has no RequestID, and nothing
        /// was sent or saved.
        /// </summary>
        public Guid TandenSubmitDentalcareContract_V7(DataRow contractRow, List<string> diagnosisList, string strUserSSN, int businessID, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // Service-level failures are stored here and thrown after the catch, so
            // GetOpusException does not wrap them again.
            OpusException opException = null;
            ResponseType response = null;
            TandenModifier modTandenObj = new TandenModifier();
            modTandenObj.LoginInfo = base.LoginInfo;

            try
            {
                // Verify data
                string organizationNo = Functions.NotDBNullString(contractRow["OrganizationNumber"]);
                string userID = strUserSSN;
                // The clinic ID passes through NotDBNullInt for verification, while the request
                // later uses the raw column text.
                int clinicID = Functions.NotDBNullInt(contractRow["ClinicID"]);

                if (!this.VerifyData_V7(organizationNo, userID, clinicID.ToString(), "193801033907"))
                {
                    return Guid.Empty;
                }

                SubscriptionDentalCareNotificationRequest4Type request = new SubscriptionDentalCareNotificationRequest4Type();
                SubscriptionDefinition2Type subscriptionRequest = new SubscriptionDefinition2Type();
                ATBUsageType2 atbUsage = new ATBUsageType2();

                TandenService wsTanden = new TandenService(this.UrlEndpoint, this.WSCriticalTimeout);
                wsTanden.ClientCertificates.Add(this.GetTandenCertificate_V7(businessID));

                // Identity

                ItemChoiceType6 identityItemType = ItemChoiceType6.socialsecuritynumber;
                // GetPatientIdentity_V7 returns the identity value and, through ref, may change
                // the element type from the social security number default. Both go into Item and
                // ItemElementName together.
                string identity = this.GetPatientIdentity_V7((int)contractRow["PatientActor_ID"], ref identityItemType, country, displayedPersonalNo,
                                                            euCertificate, passportNo);

                // Create create new RequestType object
                if (contractRow["RequestID"] == DBNull.Value)
                {
                    // This check comes after the identity lookup but before any service call, so a
                    // missing RequestID sends nothing.
                    return Guid.Empty;
                }

                // The row's stored RequestID is reused rather than a new Guid, tying the request
                // to the contract record.
                request.requestid = contractRow["RequestID"].ToString();
                request.productname = _productname;
                request.versionnumber = _productVersion;
                request.organizationnumber = contractRow["OrganizationNumber"].ToString().Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                // ClinicID is sent as its raw text, without the hyphen and space stripping applied
                // to the organisation number.
                request.clinicid = contractRow["ClinicID"].ToString();
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.SubscriptionDentalCarev4.ToString();
                request.Item = identity;
                request.ItemElementName = identityItemType;
                // externalid carries the contract message ID, the same value later passed when
                // marking the contract as submitted.
                request.externalid = contractRow["SeDentalCareContractMessageID"].ToString();

                // STBCause is only sent when it is positive; zero or DBNull leaves it unset.
                if (Functions.NotDBNullInt(contractRow["STBCause"]) > 0)
                    request.stbcause = contractRow["STBCause"].ToString();

                // These direct casts throw InvalidCastException on DBNull; the catch wraps it.
                subscriptionRequest.startdate = (DateTime)contractRow["StartDate"];
                subscriptionRequest.enddate = (DateTime)contractRow["EndDate"];

                // The ATB block is only attached when ATBDemand is positive; otherwise
                // request.atbusage stays unset.
                if (Functions.NotDBNullDecimal(contractRow["ATBDemand"]) > 0)
                {
                    // decimal.ToInt32 truncates toward zero, so an ATBDemand of 3.7 is sent as
                    // "3".
                    int intAtbNumber = decimal.ToInt32(Functions.NotDBNullDecimal(contractRow["ATBDemand"]));
                    atbUsage.atbnumber = intAtbNumber.ToString();
                    atbUsage.teethcount = contractRow["TeethCount"].ToString();
                    atbUsage.untreatedteethcount = contractRow["UntreatedTeethCount"].ToString();
                    request.atbusage = atbUsage;
                }

                // Convert.ToInt32 rounds to the nearest even number on a tie, so 1250.5 becomes
                // "1250" and 1251.5 becomes "1252".
                subscriptionRequest.price = Convert.ToInt32((decimal)contractRow["ContractPrice"]).ToString();

                // An empty list gives an empty diagnosis array rather than null.
                subscriptionRequest.diagnosis = new string[diagnosisList.Count];

                for (int i = 0; i < diagnosisList.Count; i++)
                {
                    subscriptionRequest.diagnosis[i] = diagnosisList[i].ToString();
                }

                request.Item1 = subscriptionRequest;

                response = wsTanden.FKTVSubscriptionDentalCarev4(request);

                // A null reply or an ErrorResponseType reply records an exception, and the
                // contract is then not marked as submitted.
                if (response == null)
                {
                    opException = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (response.GetType() == typeof(ErrorResponseType))
                {
                    // The true argument is passed through to GetOpusException_V7 when converting
                    // the service error.
                    opException = this.GetOpusException_V7((ErrorResponseType)response, true);
                }
            }
            catch (Exception e)
            {
                throw GetOpusException(e);
            }

            // Thrown outside the catch so it reaches the caller unchanged.
            if (opException != null)
                throw opException;

            System.Data.SqlClient.SqlConnection SqlC = null;
            try
            {
                // Mark contract as submitted
                SqlC = new SqlConnection(LoginInfo.ConnectionString);
                SqlC.Open();
                // The contract is marked submitted only after the service accepted the request; a
                // database failure here still leaves the service request sent.
                modTandenObj.SaveSubmittedDentalCareContract_V3(contractRow["SeDentalCareContractID"].ToString(), contractRow["SeDentalCareContractMessageID"].ToString(), ref SqlC);

                // response.requestid must be in Guid format; otherwise this throws after the
                // contract has already been marked.
                return new System.Guid(response.requestid);
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                // Closing in finally releases the connection on success and on failure.
                if (SqlC != null)
                    SqlC.Close();
            }
        }

        /// <summary>
        /// Changes an existing contract through the same service operation as submission. It sends
        /// either a cancellation flag or a new end date for DentalCareContractID, then marks the
        /// contract as submitted. It returns Guid.Empty without sending when verification fails,
        /// when neither change is present or when RequestID is missing.
        /// </summary>
        public Guid TandenModifyDentalCareContract_V7(DataRow contractRow, string strUserSSN, int businessID, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OpusException opException = null;
            ResponseType response = null;
            TandenModifier modTandenObj = new TandenModifier();
            modTandenObj.LoginInfo = base.LoginInfo;

            try
            {
                // Verify data
                string organizationNo = Functions.NotDBNullString(contractRow["OrganizationNumber"]);
                string userID = strUserSSN;
                int clinicID = Functions.NotDBNullInt(contractRow["ClinicID"]);

                if (!this.VerifyData_V7(organizationNo, userID, clinicID.ToString(), "193801033907"))
                {
                    return Guid.Empty;
                }

                bool? cancelContract = null;
                DateTime? changedEndDate = null;

                // CancelContract takes precedence; ChangedEndDate is only read when CancelContract
                // is DBNull.
                if (contractRow["CancelContract"] != DBNull.Value)
                {
                    // A stored false still counts as a value and is sent as the change.
                    cancelContract = (bool)contractRow["CancelContract"];
                }
                else if (contractRow["ChangedEndDate"] != DBNull.Value)
                {
                    changedEndDate = (DateTime)contractRow["ChangedEndDate"];
                }

                // With both columns DBNull there is nothing to change, so the method returns
                // before building a request.
                if (!cancelContract.HasValue && !changedEndDate.HasValue)
                {
                    return Guid.Empty;
                }

                SubscriptionDentalCareNotificationRequest4Type request = new SubscriptionDentalCareNotificationRequest4Type();
                // This definition type carries the contract ID and one change, unlike the full
                // definition used when submitting.
                SubscriptionDefinition4Type subscriptionModifyRequest = new SubscriptionDefinition4Type();

                TandenService wsTanden = new TandenService(this.UrlEndpoint, this.WSCriticalTimeout);
                wsTanden.ClientCertificates.Add(this.GetTandenCertificate_V7(businessID));

                // Identity

                ItemChoiceType6 identityItemType = ItemChoiceType6.socialsecuritynumber;
                string identity = this.GetPatientIdentity_V7((int)contractRow["PatientActor_ID"], ref identityItemType, country, displayedPersonalNo,
                                                            euCertificate, passportNo);

                // Create create new RequestType object
                if (contractRow["RequestID"] == DBNull.Value)
                {
                    return Guid.Empty;
                }

                request.requestid = contractRow["RequestID"].ToString();
                request.productname = _productname;
                request.versionnumber = _productVersion;
                request.organizationnumber = contractRow["OrganizationNumber"].ToString().Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.clinicid = contractRow["ClinicID"].ToString();
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.SubscriptionDentalCarev4.ToString();
                request.Item = identity;
                request.ItemElementName = identityItemType;
                request.externalid = contractRow["SeDentalCareContractMessageID"].ToString();

                subscriptionModifyRequest.contractid = contractRow["DentalCareContractID"].ToString();

                // Exactly one of the two values is placed in Item, following the precedence chosen
                // above.
                if (cancelContract.HasValue)
                    subscriptionModifyRequest.Item = cancelContract;
                else
                    subscriptionModifyRequest.Item = changedEndDate;

                request.Item1 = subscriptionModifyRequest;

                response = wsTanden.FKTVSubscriptionDentalCarev4(request);

                if (response == null)
                {
                    opException = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (response.GetType() == typeof(ErrorResponseType))
                {
                    // Error replies are converted the same way as in
                    // TandenSubmitDentalcareContract_V7.
                    opException = this.GetOpusException_V7((ErrorResponseType)response, true);
                }
            }
            catch (Exception e)
            {
                throw GetOpusException(e);
            }

            if (opException != null)
                throw opException;

            System.Data.SqlClient.SqlConnection SqlC = null;
            try
            {
                // Mark contract as submitted
                SqlC = new SqlConnection(LoginInfo.ConnectionString);
                SqlC.Open();
                // The same save method as for submission records this modification as submitted.
                modTandenObj.SaveSubmittedDentalCareContract_V3(contractRow["SeDentalCareContractID"].ToString(), contractRow["SeDentalCareContractMessageID"].ToString(), ref SqlC);

                // Returns the service's requestid; a value not in Guid format throws after the row
                // has already been saved.
                return new System.Guid(response.requestid);
            }
            catch (Exception ex)
            {
                throw ex;
            }
            finally
            {
                if (SqlC != null)
                    SqlC.Close();
            }
        }
    }
}
