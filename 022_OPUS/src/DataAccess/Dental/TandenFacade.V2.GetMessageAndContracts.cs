/*
 * Talks to the dental reimbursement web service through five operations: a connectivity test,
 * fetching queued reply messages, submitting a dental care subscription, updating one, and saving
 * a contract inside a transaction. Each service call builds a request header from the facade's
 * product, version and vendor fields. It removes dashes and spaces from the organization number
 * and dashes from the user SSN. It then attaches a client certificate chosen by business ID before
 * calling TandenService. Fetched replies are binary-serialized into rows of a SeFKResponseMessage
 * table cloned from TandenFetcher's schema and stored through TandenModifier. Submissions mark the
 * contract as submitted in the database only after the service answers with neither null nor an
 * ErrorResponseType.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Xml.Serialization;
using System.Collections.Generic;
using System.Data.Common;
using System.Web;
using System.Web.SessionState;
using System.ServiceModel;
using System.Security.Cryptography.X509Certificates;
using System.Runtime.Serialization.Formatters.Binary;
using System.IO;

using OPUS;
using OPUS.General;
using OPUS.Main;

using OPUS.DataAccess.Dental.TandenV2;
using System.Linq;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Test connectivity with FKTV(Tanden) webservice
        /// </summary>
        /// <param name="strUserSSN">User SSN</param>
        /// <param name="businessID">Business id</param>
        /// <returns>Test result</returns>
        public virtual Guid TandenTestConnectivity_V2(string strUserSSN, int businessID, string organizationNo)
        {
            DataSet theInputData = new DataSet();

            // When VerifyData_V2 returns false for the organization number, the user SSN and the
            // two fixed values, the method returns Guid.Empty without contacting the service, so
            // callers cannot tell this case apart from a null receipt.
            if (!this.VerifyData_V2(organizationNo,
                        strUserSSN,
                        "33399699",
                        "193801033907"))
            {
                return Guid.Empty;
            }

            // These are declared outside the try so requestID can be returned after it. Every path
            // through the try assigns requestID, and the catch always throws, so no initial value
            // is needed.
            RequestType request = null;
            ReceiptType receipt = null;
            Guid requestID;

            try
            {
                request = new RequestType();
                // The connectivity test uses WSDefaultTimeout, while the message and subscription
                // calls in this file use WSCriticalTimeout.
                TandenService service = new TandenService(this.UrlEndpoint, this.WSDefaultTimeout);
                // The certificate depends on businessID, so the same user calling for a different
                // business presents a different client certificate.
                service.ClientCertificates.Add(this.GetTandenCertificate_V2(businessID));

                //Header Element
                request.requestid = Guid.NewGuid().ToString();

                // Product name, version and vendor come from facade fields shared by every request
                // built in this file.
                request.productname = this._productname;
                request.versionnumber = this._productVersion;

                // Dashes are removed first and spaces second, so "556 123-4567" becomes
                // "5561234567".
                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.vendorname = this._vendorname;
                // Only dashes are stripped from the user SSN; spaces are kept, unlike the
                // organization number.
                request.userid = strUserSSN.Replace("-", "");
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.TestConnectivity;
                // XmlSerializer writes an optional enum element only when its matching Specified
                // flag is true, so without this line the invoked interface would be left out of
                // the request.
                request.shsinvokedinterfaceSpecified = true;

                // The service returns a receipt whose request id is the only part this method
                // keeps.
                receipt = service.FKTVTestConnectivity(request);


                // A null receipt produces Guid.Empty. A receipt id that is not in GUID format
                // makes the Guid constructor throw, and the catch below wraps that as a general
                // server error.
                if (receipt != null)
                {
                    requestID = new Guid(receipt.requestid);
                }
                else
                {
                    requestID = Guid.Empty;
                }
            }
            catch (Exception ex)
            {
                OpusException err = null;

                // Types are compared exactly with GetType, so a subclass of WebException or
                // SoapException falls through to the generic branch and keeps only its message.
                if (ex.GetType() == typeof(System.Net.WebException))
                {
                    err = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (System.Net.WebException)ex);
                }
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    System.Web.Services.Protocols.SoapException soapException = (System.Web.Services.Protocols.SoapException)ex;
                    // For SOAP faults, the text of the fault's Detail element becomes the
                    // exception message, and the SoapException is kept as the inner exception.
                    err = new OpusException(soapException.Detail.InnerText, OpusExceptionType.ServerGeneral, soapException);
                }
                else if (ex.GetType() == typeof(OPUS.General.OpusException))
                {
                    // An OpusException raised inside the try is passed on as the same object, not
                    // wrapped again.
                    err = (OPUS.General.OpusException)ex;
                }
                else
                {
                    err = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }
                // Every branch sets err, so the caller always receives an OpusException from this
                // method.
                throw err;

            }

            return requestID;
        }

        /// <summary>
        /// This overload asks for no specific message, so the main overload keeps fetching until
        /// the queue reports empty. It then returns the unhandled count for FKResoponseType.None.
        /// </summary>
        public virtual int TandenGetMessage_V2(string strUserSSN, int businessID, string organizationNo, string clinicID)
        {
            return this.TandenGetMessage_V2(strUserSSN, businessID, organizationNo, clinicID, FKResoponseType.None, Guid.Empty);
        }

        /// <summary>
        /// With a non-empty requestID, the main overload fetches and stores one message and stops.
        /// With Guid.Empty, it behaves like the overload above.
        /// </summary>
        public virtual int TandenGetMessage_V2(string strUserSSN, int businessID, string organizationNo, string clinicID,Guid requestID)
        {
            return this.TandenGetMessage_V2(strUserSSN, businessID, organizationNo, clinicID, FKResoponseType.None, requestID);
        }

        /// <summary>
        /// Calls GetMessage in a loop, stores each reply as a new SeFKResponseMessage row, and
        /// finally returns the database count of unhandled messages of responseType. The count
        /// comes from the fetcher, not from the number of messages fetched in this call.
        /// </summary>
        public virtual int TandenGetMessage_V2(string strUserSSN, int businessID, string organizationNo, string clinicID, FKResoponseType responseType,Guid requestID)
        {
            DataSet theInputData = new DataSet();

            try
            {
                GetMessageRequestType request = new GetMessageRequestType();
                // Fetching uses the longer critical timeout because each call may be followed by
                // more calls in the loop.
                TandenService service = new TandenService(this.UrlEndpoint, this.WSCriticalTimeout);
                TandenFetcher fetch = new TandenFetcher();
                TandenModifier modifier = new TandenModifier();

                GetMessageResponseType response = null;

                DataRow responseRow = null;

                // Both the fetcher and the modifier receive the facade's LoginInfo, so the schema
                // read, each save and the final count use the same login.
                modifier.LoginInfo = this.LoginInfo;
                fetch.LoginInfo = this.LoginInfo;

                service.ClientCertificates.Add(this.GetTandenCertificate_V2(businessID));

                //Header Element
                request.requestid = Guid.NewGuid().ToString();

                request.productname = this._productname;
                request.versionnumber = this._productVersion;

                request.organizationnumber = organizationNo.Replace("-","");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                // The clinic ID only has spaces removed; dashes are kept.
                request.clinicid = clinicID.Replace(" ", "");

                request.vendorname = this._vendorname;
                request.userid = strUserSSN.Replace("-", "");
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.GetMessage;
                request.shsinvokedinterfaceSpecified = true;
                // With Guid.Empty, messagerequestid is left null instead of being set to text, so
                // no specific message is named.
                if (requestID != Guid.Empty)
                {
                    request.messagerequestid = requestID.ToString();
                }
                else
                {
                    request.messagerequestid = null;
                }
                // The fetched rows are not read here. The call supplies the DataSet whose schema
                // is cloned to hold new reply rows.
                DataSet theInputDAtaSet = fetch.GetUnhandeledMessagesByBusinessID_V2(-1, FKResoponseType.None);

                // Clone copies tables, columns and constraints but no rows, so responseData starts
                // empty and HasChanges reflects only rows added below.
                DataSet responseData = theInputDAtaSet.Clone();

                MemoryStream memStream = null;

                XmlSerializer serializer;

                // The loop runs until response stays non-null after a pass. That happens on a
                // queue-empty reply, on a reply whose requestid equals Guid.Empty's text, or after
                // one stored message when a specific requestID was given.
                while (response == null)
                {
                    response = service.FKTVGetMessage(request);

                    // A QueueEmptyResponseType reply is not stored, and because response is still
                    // set, the loop ends.
                    if (response.Item.GetType() != typeof(QueueEmptyResponseType))
                    {
                        // A reply whose requestid matches Guid.Empty's text is skipped without
                        // storing, and it also ends the loop.
                        if (response.requestid != Guid.Empty.ToString())
                        {
                            if (response.Item.GetType() == typeof(ErrorResponseType))
                            {
                                serializer = new XmlSerializer(typeof(ErrorResponseType));
                            }
                            else
                            {
                                serializer = new XmlSerializer(typeof(GetMessageResponseType));
                            }

                            // The new row comes from the cloned table, so it has the same columns
                            // as the stored message table.
                            responseRow = responseData.Tables["SeFKResponseMessage"].NewRow();
                            memStream = new MemoryStream();

                            // BinaryFormatter writes the whole response object graph to the
                            // stream. If any type in that graph is not serializable, Serialize
                            // throws, and the exception reaches the catch below.
                            BinaryFormatter objBinSerializer = new BinaryFormatter();
                            objBinSerializer.Serialize(memStream, response);


                            // The row key is taken from the inner item's request id. When that
                            // matches Guid.Empty's text, a fresh Guid is used instead, so the row
                            // still gets a distinct key.
                            if (response.Item.requestid != Guid.Empty.ToString())
                            {
                                responseRow["SeFKResponseMessageGUID"] = new Guid(response.Item.requestid);
                            }
                            else
                            {
                                responseRow["SeFKResponseMessageGUID"] = Guid.NewGuid();
                            }

                            // ToArray copies the full stream contents whatever the current
                            // position, so the serialized bytes are stored even though the stream
                            // was not rewound.
                            responseRow["XMLMessage"] = memStream.ToArray();
                            memStream.Close();

                            // Item types are compared exactly, and at most one test below can
                            // match. An item type outside this list leaves ResponseType at
                            // whatever default the cloned table defines.
                            if (response.Item.GetType() == typeof(ClaimResponseType) || response.Item.GetType() == typeof(SubmitClaimResponse2Type))
                                responseRow["ResponseType"] = (short)FKResoponseType.Claim; ;
                            if (response.Item.GetType() == typeof(PreAssessmentClaimResponseType) || response.Item.GetType() == typeof(PreAssessmentClaimResponse2Type))
                                responseRow["ResponseType"] = (short)FKResoponseType.PreAssessment; ;
                            if (response.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponseType))
                                responseRow["ResponseType"] = (short)FKResoponseType.Subscription; ;
                            if (response.Item.GetType() == typeof(PaymentSpecificationResponseType) || response.Item.GetType() == typeof(PaymentSpecificationResponse2Type))
                                responseRow["ResponseType"] = (short)FKResoponseType.Payment; ;
                            if (response.Item.GetType() == typeof(ErrorMessageType))
                                responseRow["ResponseType"] = (short)FKResoponseType.Error; ;
                            if (response.Item.GetType() == typeof(TestRoundTripResponseType))
                                responseRow["ResponseType"] = (short)FKResoponseType.TestRoundTrip; ;
                            if (response.Item.GetType() == typeof(ReverseClaimResponseType))
                                responseRow["ResponseType"] = (short)FKResoponseType.ReverseClaim; ;
                            if (response.Item.GetType() == typeof(SendAttachmentResponse2Type))
                                responseRow["ResponseType"] = (short)FKResoponseType.SendAttachmentResponse; ;

                            // Each row records the calling business and local receive time.
                            // Handled starts at 0, so the row is saved as not yet handled.
                            responseRow["Business_ID"] = businessID;
                            responseRow["ReceivedTime"] = DateTime.Now;
                            responseRow["Handled"] = 0;
                            responseData.Tables["SeFKResponseMessage"].Rows.Add(responseRow);

                            // The row is saved before the next GetMessage call, so messages
                            // already fetched stay stored if a later call in the loop throws.
                            if (responseData.HasChanges())
                                modifier.SaveFKResponseMessage_V2(responseData);

                            // only get one message if we have asked for a specific message
                            if (requestID == Guid.Empty)
                            {
                                // Clearing response makes the while condition true again, so the
                                // next queued message is requested. With a specific requestID this
                                // block is skipped, and the loop ends after one message.
                                response = null;
                                responseData = null;
                            }
                            // A fresh empty clone for each message means each save sends only the
                            // row just added.
                            responseData = theInputDAtaSet.Clone();

                        }
                    }
                }

                int count = 0;
                // The returned number is read from the database for responseType. The overloads
                // above pass FKResoponseType.None.
                count = fetch.GetUnhandledMessagesCount_V2(responseType);
                return count;

            }
            catch (Exception ex)
            {
                if (ex.GetType() == typeof(System.Net.WebException))
                {
                    OpusException err = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (System.Net.WebException)ex);
                }
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    OpusException err = new OpusException("The data sent to FK, are not formatted correctly", OpusExceptionType.ServerGeneral, (System.Web.Services.Protocols.SoapException)ex);
                }
                else if (ex.GetType() == typeof(OPUS.General.OpusException))
                {
                    OpusException err = (OPUS.General.OpusException)ex;
                }
                else
                {
                    OpusException err = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }
                throw ex;
            }


        }


        /// <summary>
        /// Makes one GetMessage call for requestID and returns an FKResponseResultType instead of a
        /// count. The reply row is stored only when saveToDB is true, but the result is computed
        /// either way.
        /// </summary>
        public virtual FKResponseResultType TandenGetMessage_V2(string strUserSSN, int businessID, string organizationNo, string clinicID, Guid requestID, bool saveToDB)
        {
            DataSet theInputData = new DataSet();

            try
            {
                GetMessageRequestType request = new GetMessageRequestType();
                TandenService service = new TandenService(this.UrlEndpoint, this.WSCriticalTimeout);
                TandenFetcher fetch = new TandenFetcher();
                TandenModifier modifier = new TandenModifier();

                GetMessageResponseType response = null;

                DataRow responseRow = null;

                modifier.LoginInfo = this.LoginInfo;
                fetch.LoginInfo = this.LoginInfo;

                service.ClientCertificates.Add(this.GetTandenCertificate_V2(businessID));

                // The result stays OK for every stored reply except claim replies, whose outcome
                // is worked out by GetSubmitClaimResponseType.
                FKResponseResultType returnResult = FKResponseResultType.OK;
                //Header Element
                request.requestid = Guid.NewGuid().ToString();

                request.productname = this._productname;
                request.versionnumber = this._productVersion;

                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.clinicid = clinicID.Replace(" ", "");

                request.vendorname = this._vendorname;
                request.userid = strUserSSN.Replace("-", "");
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.GetMessage;
                request.shsinvokedinterfaceSpecified = true;
                // Unlike the looping overload, the request id is always sent as text here,
                // including when requestID is Guid.Empty.
                request.messagerequestid = requestID.ToString();

                // The rows are not used; the DataSet only provides the SeFKResponseMessage schema
                // for the Clone below.
                DataSet theInputDAtaSet = fetch.GetUnhandeledMessagesByBusinessID_V2(-1, FKResoponseType.None);


                DataSet responseData = theInputDAtaSet.Clone();

                MemoryStream memStream = null;

                XmlSerializer serializer;

                // A single call is made with no loop, so at most one message is handled per
                // invocation.
                response = service.FKTVGetMessage(request);

                // An empty queue returns None, which lets callers tell "nothing yet" apart from an
                // OK claim result.
                if (response.Item.GetType() == typeof(QueueEmptyResponseType))
                {
                    returnResult = FKResponseResultType.None;
                }
                else
                {
                    // A reply whose requestid matches Guid.Empty's text is neither stored nor
                    // classified, and OK is returned.
                    if (response.requestid != Guid.Empty.ToString())
                    {
                        if (response.Item.GetType() == typeof(ErrorResponseType))
                        {
                            serializer = new XmlSerializer(typeof(ErrorResponseType));
                        }
                        else
                        {
                            serializer = new XmlSerializer(typeof(GetMessageResponseType));
                        }

                        responseRow = responseData.Tables["SeFKResponseMessage"].NewRow();
                        memStream = new MemoryStream();

                        BinaryFormatter objBinSerializer = new BinaryFormatter();
                        objBinSerializer.Serialize(memStream, response);


                        // As in the looping overload, the inner item's request id becomes the row
                        // key when it differs from Guid.Empty's text; otherwise a new Guid is
                        // used.
                        if (response.Item.requestid != Guid.Empty.ToString())
                        {
                            responseRow["SeFKResponseMessageGUID"] = new Guid(response.Item.requestid);
                        }
                        else
                        {
                            responseRow["SeFKResponseMessageGUID"] = Guid.NewGuid();
                        }

                        responseRow["XMLMessage"] = memStream.ToArray();
                        memStream.Close();

                        // Only ClaimResponseType and SubmitClaimResponse2Type items change the
                        // return value; the other branches below only set the stored ResponseType.
                        if (response.Item.GetType() == typeof(ClaimResponseType) || response.Item.GetType() == typeof(SubmitClaimResponse2Type))
                        {
                            responseRow["ResponseType"] = (short)FKResoponseType.Claim;
                            returnResult = this.GetSubmitClaimResponseType(response);
                        }
                        if (response.Item.GetType() == typeof(PreAssessmentClaimResponseType) || response.Item.GetType() == typeof(PreAssessmentClaimResponse2Type))
                            responseRow["ResponseType"] = (short)FKResoponseType.PreAssessment; 
                        if (response.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponseType))
                            responseRow["ResponseType"] = (short)FKResoponseType.Subscription; 
                        if (response.Item.GetType() == typeof(PaymentSpecificationResponseType) || response.Item.GetType() == typeof(PaymentSpecificationResponse2Type))
                            responseRow["ResponseType"] = (short)FKResoponseType.Payment; 
                        if (response.Item.GetType() == typeof(ErrorMessageType))
                            responseRow["ResponseType"] = (short)FKResoponseType.Error; 
                        if (response.Item.GetType() == typeof(TestRoundTripResponseType))
                            responseRow["ResponseType"] = (short)FKResoponseType.TestRoundTrip; 
                        if (response.Item.GetType() == typeof(ReverseClaimResponseType))
                            responseRow["ResponseType"] = (short)FKResoponseType.ReverseClaim;
                        if (response.Item.GetType() == typeof(SendAttachmentResponse2Type))
                            responseRow["ResponseType"] = (short)FKResoponseType.SendAttachmentResponse; 

                        responseRow["Business_ID"] = businessID;
                        responseRow["ReceivedTime"] = DateTime.Now;
                        responseRow["Handled"] = 0;
                        responseData.Tables["SeFKResponseMessage"].Rows.Add(responseRow);

                        // The non-short-circuit & evaluates both operands. With saveToDB false,
                        // the row is built and serialized but never written, so the call only
                        // reports the result.
                        if (responseData.HasChanges() & saveToDB)
                            modifier.SaveFKResponseMessage_V2(responseData);
                    }
                }
                // Returns None for an empty queue, the claim outcome for claim replies, and OK
                // otherwise.
                return returnResult;
            }
            catch (Exception ex)
            {
                if (ex.GetType() == typeof(System.Net.WebException))
                {
                    OpusException err = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (System.Net.WebException)ex);
                }
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    OpusException err = new OpusException("The data sent to FK, are not formatted correctly", OpusExceptionType.ServerGeneral, (System.Web.Services.Protocols.SoapException)ex);
                }
                else if (ex.GetType() == typeof(OPUS.General.OpusException))
                {
                    OpusException err = (OPUS.General.OpusException)ex;
                }
                else
                {
                    OpusException err = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }
                throw ex;
            }
        }

        /// <summary>
        /// Maps a fetched reply's item to an outcome: ErrorMessageType gives TechnicalError or
        /// NotOk, a claim with failed reimbursements gives NotOk, and a SubmitClaimResponse2Type
        /// status gives NotOk or ManualHandling. Anything else stays OK.
        /// </summary>
        private FKResponseResultType GetSubmitClaimResponseType(GetMessageResponseType response)
        {
            FKResponseResultType retResult = FKResponseResultType.OK;

            if (response.Item.GetType() == typeof(ErrorMessageType))
            {
                // Only the first error entry is checked. Code "002" gives TechnicalError, and any
                // other code gives NotOk.
                if(((ErrorMessageType)response.Item).error[0].errorcode == "002" )
                {
                    retResult = FKResponseResultType.TechnicalError;
                }
                else 
                {
                    retResult = FKResponseResultType.NotOk;
                }
            }
            else if (response.Item.GetType() == typeof(ClaimResponseType))
            {
                // Any failed reimbursement entry marks the claim NotOk. For example, a length of 2
                // gives NotOk, while 0 leaves it OK.
                if(((ClaimResponseType)response.Item).failedreimbursement.Length > 0)
                    retResult = FKResponseResultType.NotOk;
            }
            else if (response.Item.GetType() == typeof(SubmitClaimResponse2Type))
            {
                SubmitClaimResponse2Type submitClaimResponse = (SubmitClaimResponse2Type)response.Item;
                // Status D gives NotOk and status M gives ManualHandling. Any other status leaves
                // the result OK.
                if(submitClaimResponse.claimstatus == ClaimStatusType.D)
                    retResult = FKResponseResultType.NotOk;
                else if (submitClaimResponse.claimstatus == ClaimStatusType.M)
                    retResult = FKResponseResultType.ManualHandling;
            }
            return retResult;
        }


        /// <summary>
        /// Submit a dentalcare subscription to FKTV(Tanden)
        /// and saves it's GUID-ID in the database
        /// </summary>
        /// <param name="contractRow">DataRow containing all information</param>
        /// <param name="diagnosisList">List of diagnosis</param>
        /// <param name="strUserSSN">LoggedIn user's SSN</param>
        /// <param name="businessID">Business id</param>
        /// <returns>RequestID</returns>
        public virtual Guid TandenSubmitDentalcareContract_V2(DataRow contractRow, List<string> diagnosisList, string strUserSSN, int businessID, 
                                                            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // err holds a failure reported by the service reply. It is thrown after the try block,
            // so the database save below runs only when no error was recorded.
            OpusException err = null;
            // response is kept outside the try because the save step returns its requestid.
            ResponseType response = null;
            TandenModifier modifier = new TandenModifier();

            try
            {
                // Organization and clinic are read from the contract row and checked by
                // VerifyData_V2 before anything is sent.
                String organizationNo = Functions.NotDBNullString(contractRow["OrganizationNumber"]);
                String networkID = strUserSSN;
                int clinicID = Functions.NotDBNullInt(contractRow["ClinicID"]);

                // When verification fails, Guid.Empty is returned, and the contract is neither
                // sent nor marked as submitted.
                if (!this.VerifyData_V2(organizationNo, networkID, clinicID.ToString(), "193801033907"))
                {
                    return Guid.Empty;
                }

                SubscriptionDentalCareNotificationRequest2Type request = new SubscriptionDentalCareNotificationRequest2Type();
                SubscriptionDefinition2Type subscription = new SubscriptionDefinition2Type();
                ATBUsageType toothPartUsage = new ATBUsageType();

                TandenService service = new TandenService(this.UrlEndpoint, this.WSCriticalTimeout);
                service.ClientCertificates.Add(this.GetTandenCertificate_V2(businessID));

                // identityKey starts as socialsecuritynumber and is passed by ref.
                // GetPatientIdentity_V2 may change it to match the identity it returns, based on
                // the country, displayed personal number, EU certificate or passport number.
                ItemChoiceType4 identityKey = ItemChoiceType4.socialsecuritynumber;
                string patientID = this.GetPatientIdentity_V2((int)contractRow["PatientActor_ID"], ref identityKey, country, displayedPersonalNo, euCertificate, passportNo);

                //Sanity check
                if (contractRow["RequestID"] == System.DBNull.Value)
                    return Guid.Empty;

                //Header Element 
                request.requestid = contractRow["RequestID"].ToString();
                // The request id comes from the contract row, not from a new Guid as in the test
                // and fetch calls, so the row must already hold one.
                request.productname = _productname;
                request.versionnumber = _productVersion;
                // The organization number sent is the row's value with dashes and spaces removed.
                // The parameter passed to VerifyData_V2 was the unstripped row value.
                request.organizationnumber = contractRow["OrganizationNumber"].ToString().Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                // The clinic ID is sent as the row's text without stripping dashes or spaces.
                request.clinicid = contractRow["ClinicID"].ToString();
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.SubscriptionDentalCarev2;

                request.shsinvokedinterfaceSpecified = true;

                //Person Element
                request.Item = patientID;
                // ItemElementName tells the XML serializer which choice element name to write for
                // Item, so the identity value and its kind must be set together.
                request.ItemElementName = identityKey;


                //DentalCareContract Element
                subscription.startdate = (DateTime)contractRow["StartDate"];
                // Start and end dates are cast directly, so a DBNull in either column throws
                // InvalidCastException, which the catch wraps as a general server error.
                subscription.enddate = (DateTime)contractRow["EndDate"];
                // ATB usage is only attached when ATBDemand is above zero. decimal.ToInt32
                // truncates toward zero, so a demand of 2.7 is sent as "2".
                if (Functions.NotDBNullDecimal(contractRow["ATBDemand"]) > 0)
                {
                    int atbUsageCount = decimal.ToInt32(Functions.NotDBNullDecimal(contractRow["ATBDemand"]));
                    toothPartUsage.atbusagecount = atbUsageCount.ToString();
                    toothPartUsage.teethcount = contractRow["TeethCount"].ToString();
                    toothPartUsage.untreatedteethcount = contractRow["UntreatedTeethCount"].ToString();
                    request.atbusage = toothPartUsage;
                }
                // Convert.ToInt32 on a decimal rounds to the nearest integer, with halves going to
                // the even neighbour. So a price of 1250.5 is sent as "1250" and 1251.5 as "1252".
                subscription.price = Convert.ToInt32((decimal)contractRow["ContractPrice"]).ToString();
                // The diagnosis array has exactly one slot per list entry, so an empty list sends
                // no diagnosis codes.
                subscription.diagnosis = new string[diagnosisList.Count];
                for (int i = 0; i < diagnosisList.Count; i++)
                    subscription.diagnosis[i] = diagnosisList[i].ToString();
                request.Item1 = subscription;

                response = service.FKTVSubscriptionDentalCarev2(request);
                if (response == null)
                {
                    // A null reply is turned into a WebService-type OpusException. It is thrown
                    // after the try, so it is not re-wrapped by the catch.
                    err = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (response.GetType() == typeof(ErrorResponseType))
                {
                    // An ErrorResponseType reply is converted by GetOpusException_V2 and likewise
                    // thrown after the try, which skips the database save.
                    err = GetOpusException_V2((ErrorResponseType)response, true);
                }

            }
            catch (Exception ex)
            {
                // Exceptions thrown inside the try, including casts on contract row columns, are
                // translated here by exact type, as in the connectivity test.
                OpusException opex = null;

                if (ex.GetType() == typeof(System.Net.WebException))
                {
                    opex = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (System.Net.WebException)ex);
                }
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    System.Web.Services.Protocols.SoapException soapException = (System.Web.Services.Protocols.SoapException)ex;
                    opex = new OpusException(soapException.Detail.InnerText, OpusExceptionType.ServerGeneral, soapException);
                }
                else if (ex.GetType() == typeof(OPUS.General.OpusException))
                {
                    opex = (OPUS.General.OpusException)ex;
                }
                else
                {
                    opex = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }
                throw opex;

            }

            // This point is reached only when the service call returned a non-error reply, so the
            // contract can now be marked as submitted.
            if (err != null)
                throw err;
            else
            {

                // The connection is declared outside the try so the finally block can dispose of
                // it even when Open or the save fails.
                SqlConnection myConnection = null;
                try
                {
                    myConnection = new SqlConnection();
                    myConnection.ConnectionString = this.LoginInfo.ConnectionString;
                    myConnection.Open();
                    // The modifier receives the contract and message IDs from the row and works on
                    // this open connection, passed by ref, with no transaction started here.
                    modifier.SaveSubmittedDentalCareContract_V2(contractRow["SeDentalCareContractID"].ToString(),
                                                             contractRow["SeDentalCareContractMessageID"].ToString(),
                                                             ref myConnection);
                    // The returned Guid is the service's request id from the reply, parsed as a
                    // GUID. A malformed id throws FormatException, which is rethrown below.
                    return  new Guid(response.requestid);
                }
                catch (Exception ex)
                {
                    throw ex;
                }
                finally
                {
                    // Dispose also closes the connection, so it is released whether the save
                    // returned or threw.
                    if (myConnection != null)
                        myConnection.Dispose();
                }
            }
        }

        /// <summary>
        /// Submit a dentalcare subscription update to FKTV(Tanden)
        /// and saves the changes in the database
        /// </summary>
        /// <param name="ds">DataSet holding all information related to the contract</param>
        /// <param name="strUserSSN">LoggedIn user's SSN</param>
        /// <param name="businessID">Business id</param>
        /// <returns>RequestID</returns>
        public virtual Guid TandenUpdateSubscription_V2(string strUserSSN, int businessID, string organizationNo, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // As in the submit method, err holds a service-reported failure that is thrown after
            // the try, so the database save is skipped.
            OpusException err = null;
            ResponseType response = null;
            TandenModifier modifier = new TandenModifier();

            try
            {
                //Sanity check
                if (ds.Tables["SEDentalCareContract"].Rows.Count < 1)
                    return Guid.Empty;

                SubscriptionDentalCareNotificationRequest2Type request = new SubscriptionDentalCareNotificationRequest2Type();
                // An update sends a SubscriptionPayment2Type that carries only the existing
                // contract ID. A new submission sends a full SubscriptionDefinition2Type with
                // dates, price and diagnoses.
                SubscriptionPayment2Type subscription = new SubscriptionPayment2Type();

                TandenService service = new TandenService(this.UrlEndpoint, this.WSCriticalTimeout);
                ATBUsageType toothPartUsage = new ATBUsageType();

                
                // The certificate is chosen by businessID, as in every other service call in this
                // file.
                service.ClientCertificates.Add(this.GetTandenCertificate_V2(businessID));

                ItemChoiceType4 identityKey = ItemChoiceType4.socialsecuritynumber;
                string patientID = "";
                DataRow contractRow = null;

                
                // Only the first SEDentalCareContract row is used. The check above guarantees it
                // exists, and any further rows are ignored.
                contractRow = ds.Tables["SEDentalCareContract"].Rows[0];
                // The patient identity is resolved the same way as in the submit method, with
                // identityKey updated by ref.
                patientID = this.GetPatientIdentity_V2((int)contractRow["PatientActor_ID"], ref identityKey, country, displayedPersonalNo, euCertificate, passportNo);

                //Header Element 
                request.requestid = contractRow["RequestID"].ToString();
                request.productname = _productname;
                request.versionnumber = _productVersion;
                // The organization number here comes from the parameter, not from the contract row
                // as in the submit method, and has dashes and spaces removed.
                request.organizationnumber = organizationNo.Replace("-","");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");

                // The clinic ID is sent as the row's text without stripping.
                request.clinicid = contractRow["CliniCID"].ToString();
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.SubscriptionDentalCarev2;
                request.shsinvokedinterfaceSpecified = true;

                //Person Element
                request.Item = patientID;
                request.ItemElementName = identityKey;


                //DentalCareContract Element
                subscription.contractid = contractRow["DentalcareContractID"].ToString();
                // The contract ID must already exist in the row, since the update refers to a
                // contract the service knows by that ID.
                request.Item1 = subscription;

                // Unlike the submit method, ATB usage is always attached here. An ATBDemand of 0
                // is sent as "0", and 3.9 is truncated to "3".
                int atbUsageCount = decimal.ToInt32(Functions.NotDBNullDecimal(contractRow["ATBDemand"]));
                toothPartUsage.atbusagecount = atbUsageCount.ToString();
                toothPartUsage.teethcount = contractRow["TeethCount"].ToString();
                toothPartUsage.untreatedteethcount = contractRow["UntreatedTeethCount"].ToString();
                request.atbusage = toothPartUsage;


                // The same service operation as a new submission is used; the kind of Item1 object
                // tells the two requests apart.
                response = service.FKTVSubscriptionDentalCarev2(request);
                if (response == null)
                {
                    err = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (response.GetType() == typeof(ErrorResponseType))
                {
                    // An ErrorResponseType reply is converted by GetOpusException_V2 and thrown
                    // after the try, skipping the save step.
                    err = GetOpusException_V2((ErrorResponseType)response, true);
                }

            }
            catch (Exception ex)
            {
                OpusException opex = null;

                // Exceptions from the try, including a missing table or column in ds, are mapped
                // by exact type as in the other service methods.
                if (ex.GetType() == typeof(System.Net.WebException))
                {
                    opex = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (System.Net.WebException)ex);
                }
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    System.Web.Services.Protocols.SoapException soapException = (System.Web.Services.Protocols.SoapException)ex;
                    opex = new OpusException(soapException.Detail.InnerText, OpusExceptionType.ServerGeneral, soapException);
                }
                else if (ex.GetType() == typeof(OPUS.General.OpusException))
                {
                    opex = (OPUS.General.OpusException)ex;
                }
                else
                {
                    opex = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }
                throw opex;
            }

            // The save step runs only after a non-error reply from the service.
            if (err != null)
                throw err;
            else
            {

                try
                {
                    DataRow contractRow = null;
                    // The first contract row is read again because the earlier variable was scoped
                    // to the try block above.
                    contractRow = ds.Tables["SEDentalCareContract"].Rows[0];
                    SqlConnection myConnection = new SqlConnection();
                    myConnection.ConnectionString = this.LoginInfo.ConnectionString ;
                    myConnection.Open();
                    // The modifier marks the contract and message IDs as submitted on this
                    // connection, passed by ref, with no transaction started here.
                    modifier.SaveSubmittedDentalCareContract_V2(contractRow["SeDentalCareContractID"].ToString(),
                                                                   contractRow["SeDentalCareContractMessageID"].ToString(),
                                                                   ref myConnection);
                    myConnection.Close();
                    // The returned Guid is the service's request id from the reply.
                    return new Guid(response.requestid);
                }
                catch (Exception ex)
                {
                    throw ex;
                }
            }
        }

        /// <summary>
        /// Saves the contract inside one transaction. On success it returns the error dataset from
        /// the overload that takes the transaction. On any failure it rolls back and rethrows.
        /// </summary>
        public DataSet SaveDentalCareContract_V2(DataSet dsToSave)
        {
            SqlTransaction myTransaction = null;
            SqlConnection myConnection = null;

            try
            {
                myConnection = new SqlConnection(this.LoginInfo.ConnectionString);
                myConnection.Open();
                // The transaction is started here and passed by ref with its connection, so every
                // write made by the overload belongs to it.
                myTransaction = myConnection.BeginTransaction();

                // The overload's error DataSet is returned to the caller as is; the commit below
                // happens whenever the overload returns without throwing.
                DataSet theErrorDataSet = this.SaveDentalCareContract_V2(dsToSave, ref myTransaction, ref myConnection);
                // Commit runs only after the overload returns, so a throw anywhere inside it
                // leaves nothing committed.
                myTransaction.Commit();
                return theErrorDataSet;

            }
            catch (Exception ex)
            {
                // myTransaction is null only if the connection could not be created or opened, and
                // then there is nothing to roll back.
                if (myTransaction != null)
                    myTransaction.Rollback();
                // A bare throw passes on the original exception with its stack trace unchanged.
                throw;
            }
            finally
            {
                // The transaction is disposed before the connection that owns it, on both the
                // success and the failure paths.
                if (myTransaction != null)
                    myTransaction.Dispose();
                if (myConnection != null)
                    myConnection.Dispose();
            }
        }
    }
}
