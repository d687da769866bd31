/*
 * Sends requests to a remote dental web service and stores its replies. It can test connectivity,
 * poll the service's message queue, classify claim outcomes and submit dental-care contracts, each
 * time calling a TandenService built with the business's client certificate. Every request is
 * built the same way: a request id, product, version and vendor fields, the organization number
 * with dashes and spaces removed, and the user id with dashes removed. Polled replies are
 * binary-serialized into rows of an SeFKResponseMessage table and saved through TandenModifier.
 * GetTestRoundTripResponse_V4 later reads those blobs back through TandenFetcher, so it depends on
 * that stored format. Each helper object is given this facade's LoginInfo before it is used.
 */
namespace OPUS.DataAccess.Dental {
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Data.SqlClient;
    using System.Data.Common;
    using System.Drawing.Imaging;
    using System.Drawing.Text;
    using System.IO;
    using System.Linq;
    using System.Net;
    using System.Security.Cryptography.X509Certificates;
    using System.Web;
    using System.Web.UI;
    using System.Web.UI.HtmlControls;
    using System.Web.UI.WebControls;
    using System.Xml.Serialization;
    using OPUS;
    using OPUS.General;
    using OPUS.Main;

    public partial class TandenFacade : Base {
        /// <summary>
        /// Builds a new DataSet with one table, TestRoundTripResponse (RequestID, ReceivedTime),
        /// holding one row per unhandled stored TestRoundTrip message of the business. Each stored
        /// blob is binary-deserialized and brought up to the V4 response type before its Item is
        /// read. If a row's Item is not a TestRoundTripResponseType, the direct cast throws
        /// InvalidCastException, so the method relies on the fetch filtering by response type.
        /// </summary>
        public virtual System.Data.DataSet GetTestRoundTripResponse_V4(int businessID) {
            TandenFetcher tf = new TandenFetcher();
            MemoryStream ms = null;
            object obj = null;
            TandenV4.GetMessageResponseType getMessageResponse;
            TandenV4.TestRoundTripResponseType testroundtripMessageResponse;

            tf.LoginInfo = this.LoginInfo;
            // The fetcher is filtered by businessID and the TestRoundTrip type. The loop reads the
            // "SeFKResponseMessage" table of its result, so that table name must be present in the
            // returned DataSet.
            System.Data.DataSet messagesTable = tf.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.TestRoundTrip);
            DataSet ds = new DataSet();
            ds.Tables.Add(new DataTable("TestRoundTripResponse"));
            DataRow dr = null;

            ds.Tables["TestRoundTripResponse"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["TestRoundTripResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            for (int i = 0; i < messagesTable.Tables["SeFKResponseMessage"].Rows.Count; i++) {
                dr = ds.Tables["TestRoundTripResponse"].NewRow();
                new System.Xml.Serialization.XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV4.ResponseType));
                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter bf = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                // The binder is set before Deserialize so that type resolution for the stored blob
                // goes through BusinessLogicSerializationBinder.
                bf.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                // XMLMessage holds the byte array written by TandenGetMessage_V4 with
                // BinaryFormatter.Serialize. A DBNull value there makes the byte[] cast throw.
                ms = new System.IO.MemoryStream((byte[])messagesTable.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                obj = bf.Deserialize(ms);
                // The two checks are chained on purpose. A V2 object is cast to V3 here, and the
                // next check then sees a V3 object and casts it on to V4. A V3 blob takes only the
                // second step, and a blob already stored as V4 goes straight to the else branch.
                if (obj.GetType() == typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)) {//conversion is needed
                    obj = (OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)((OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)obj);
                }
                if (obj.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)) {//conversion is needed
                    getMessageResponse = (OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType)((OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)obj);
                } else {
                    getMessageResponse = (OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType)obj;
                }

                testroundtripMessageResponse = (OPUS.DataAccess.Dental.TandenV4.TestRoundTripResponseType)getMessageResponse.Item;

                ms.Close();

                // The service's requestid text must be in Guid format; otherwise the Guid
                // constructor throws FormatException and no table is returned.
                dr["RequestID"] = new System.Guid(testroundtripMessageResponse.requestid);
                // The time is copied from the stored row, which TandenGetMessage_V4 sets to local
                // DateTime.Now when the message is saved.
                dr["ReceivedTime"] = (DateTime)messagesTable.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];

                ds.Tables["TestRoundTripResponse"].Rows.Add(dr);
            }
            return ds;
        }
        /// <summary>
        /// Returns Guid.Empty without calling the service when VerifyData_V4 rejects the input,
        /// which uses two fixed literals for its last two arguments. Otherwise it sends a
        /// TestConnectivity request and returns the receipt's requestid as a Guid. A null receipt
        /// also yields Guid.Empty, since new Guid() equals Guid.Empty, so callers cannot tell a
        /// failed verification from an empty receipt.
        /// </summary>
        public virtual Guid TandenTestConnectivity_V4(string strUserSSN, int businessID, string organizationNo) {
            DataSet ds = new DataSet();
            if (!VerifyData_V4(organizationNo, strUserSSN, "33399699", "191212121212")) {
                return System.Guid.Empty;
            }

            TandenV4.RequestType testConnectivityRequest;
            TandenV4.ReceiptType receiptResponse;

            try {
                testConnectivityRequest = new TandenV4.RequestType();
                TandenV4.TandenService ws = new TandenV4.TandenService(
                    this.UrlEndpoint,
                    this.WSDefaultTimeout);
                // The certificate is chosen per business, so each businessID calls the service
                // with its own client certificate.
                ws.ClientCertificates.Add(GetTandenCertificate_V4(businessID));

                // The request id is new on every call, so repeated connectivity tests never share
                // an id.
                testConnectivityRequest.requestid = Guid.NewGuid().ToString();//The requestID is always a new requestID
                testConnectivityRequest.productname = _productname;
                testConnectivityRequest.versionnumber = _productVersion;
                // The organization number is normalized in two steps: an input "12-34 56" becomes
                // "1234" + "56", that is "123456".
                testConnectivityRequest.organizationnumber = organizationNo.Replace("-", "");//Fix the organizationnumber
                testConnectivityRequest.organizationnumber = testConnectivityRequest.organizationnumber.Replace(" ", "");//remove spaces if they exist
                testConnectivityRequest.vendorname = _vendorname;
                // Only dashes are removed from the user id; spaces are kept, unlike the
                // organization number.
                testConnectivityRequest.userid = strUserSSN.Replace("-", "");
                testConnectivityRequest.shsinvokedinterface = TandenV4.RequestTypeShsinvokedinterface.TestConnectivity.ToString();

                receiptResponse = ws.FKTVTestConnectivity(testConnectivityRequest);

                if (receiptResponse != null) {
                    return new Guid(receiptResponse.requestid);
                }
                else {
                    return new Guid();
                }
            }
            catch (Exception ex) {
                OpusException oex = null;
                // The branches compare exact runtime types, so a subclass of WebException or
                // SoapException falls through to the last branch and is wrapped with its own
                // Message.
                if (ex.GetType() == typeof(WebException)) { //network errors and so on
                    oex = new OpusException("An error occured while trying to access the network",
                        OpusExceptionType.ServerGeneral,
                        (WebException)ex);
                }
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException)) {//Soap errors
                    System.Web.Services.Protocols.SoapException spx = (System.Web.Services.Protocols.SoapException)ex;
                    // For SOAP faults the message comes from the fault's Detail element text
                    // rather than from the exception's Message.
                    oex = new OpusException(spx.Detail.InnerText,
                        OpusExceptionType.ServerGeneral,
                        spx);
                }
                else if (ex.GetType() == typeof(OpusException)) {// Redirect Opusexception
                    // An OpusException raised inside the try block is rethrown as it is, not
                    // wrapped a second time.
                    oex = (OpusException)ex;
                }
                else {
                    oex = new OpusException(ex.Message,
                        OpusExceptionType.ServerGeneral,
                        ex);
                }
                throw oex;
            }
        }

        /// <summary>
        /// Drains the whole queue (no specific request id) and returns the count of all unhandled
        /// stored messages, since FKResoponseType.None is passed through.
        /// </summary>
        public virtual int TandenGetMessage_V4(string strUserSSN, int businessID, string organizationNo, string clinicID) {
            return TandenGetMessage_V4(strUserSSN, businessID, organizationNo, clinicID, FKResoponseType.None, Guid.Empty);

        }
        /// <summary>
        /// Asks for the reply to one request id; the loop in the full overload stops after the
        /// first saved message, and the count is taken with FKResoponseType.None.
        /// </summary>
        public virtual int TandenGetMessage_V4(string strUserSSN, int businessID, string organizationNo, string clinicID, Guid requestID) {
            return TandenGetMessage_V4(strUserSSN, businessID, organizationNo, clinicID, FKResoponseType.None, requestID);
        }

        /// <summary>
        /// Polls FKTVGetMessage in a loop and saves each non-empty reply as one unhandled
        /// SeFKResponseMessage row. The loop ends when the service returns a QueueEmptyResponseType
        /// item or a response whose requestid equals Guid.Empty's text, because getMessageResponse
        /// then stays non-null. With a specific requestID it also ends after the first saved
        /// message. The return value comes from the database, not from this loop.
        /// </summary>
        public virtual int TandenGetMessage_V4(string strUserSSN, int businessID, string organizationNo, string clinicID, FKResoponseType responseType, Guid requestID) {
            DataSet ds = new DataSet();
            try {// Here we create the hole process for using FK the request that we have. 
                TandenV4.GetMessageRequestType getMessageTandenRequest = new TandenV4.GetMessageRequestType();
                TandenV4.TandenService ws = new TandenV4.TandenService(
                    this.UrlEndpoint,
                    this.WSCriticalTimeout);
                TandenFetcher tf = new TandenFetcher();
                TandenModifier tm = new TandenModifier();
                TandenV4.GetMessageResponseType getMessageResponse = null;
                DataRow myRow = null;

                tm.LoginInfo = LoginInfo;
                tf.LoginInfo = LoginInfo;
                ws.ClientCertificates.Add(GetTandenCertificate_V4(businessID));

                getMessageTandenRequest.requestid = System.Guid.NewGuid().ToString();//The requestID is always a new requestID
                getMessageTandenRequest.productname = _productname;
                getMessageTandenRequest.versionnumber = _productVersion;
                getMessageTandenRequest.organizationnumber = organizationNo.Replace("-", "");//Fix the organizationnumber
                getMessageTandenRequest.organizationnumber = getMessageTandenRequest.organizationnumber.Replace(" ", "");//remove spaces if they exist
                getMessageTandenRequest.clinicid = clinicID.Replace(" ", "");
                getMessageTandenRequest.vendorname = _vendorname;
                getMessageTandenRequest.userid = strUserSSN.Replace("-", "");
                getMessageTandenRequest.shsinvokedinterface = TandenV4.RequestTypeShsinvokedinterface.GetMessage.ToString();

                // messagerequestid is sent only for a specific request; with Guid.Empty it is left
                // null.
                if (requestID != Guid.Empty) {
                    getMessageTandenRequest.messagerequestid = requestID.ToString();
                }
                else {
                    getMessageTandenRequest.messagerequestid = null;
                }
                // This fetch with -1 and None is used for its schema. Clone copies the DataSet's
                // structure without its rows, giving an empty SeFKResponseMessage table to add
                // each reply to.
                System.Data.DataSet messagesTable = tf.GetUnhandeledMessagesByBusinessID_V3(-1, FKResoponseType.None);
                System.Data.DataSet dsSePreAssesmentJobMessage = messagesTable.Clone();

                System.IO.MemoryStream ms = null;
                while (getMessageResponse == null) {
                    getMessageResponse = ws.FKTVGetMessage(getMessageTandenRequest);
                    // Both conditions must hold before anything is stored. Either a
                    // QueueEmptyResponseType item or a requestid equal to Guid.Empty's text leaves
                    // the body skipped and ends the loop.
                    if (getMessageResponse.Item.GetType() != typeof(TandenV4.QueueEmptyResponseType) &&
                        getMessageResponse.requestid.ToString() != Guid.Empty.ToString()) {
                        XmlSerializer serializer = null;
                        if (getMessageResponse.Item.GetType() == typeof(TandenV4.ErrorResponseType)) {//for future modification it is important to take care of error messages
                            serializer = new XmlSerializer(typeof(TandenV4.ErrorResponseType));
                        }
                        else {
                            serializer = new XmlSerializer(typeof(TandenV4.GetMessageResponseType));
                        }
                        myRow = dsSePreAssesmentJobMessage.Tables["SeFKResponseMessage"].NewRow();

                        ms = new System.IO.MemoryStream();

                        System.Runtime.Serialization.Formatters.Binary.BinaryFormatter bf = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                        // The whole response object, envelope and Item together, is serialized;
                        // GetTestRoundTripResponse_V4 expects exactly this object graph when it
                        // deserializes the blob.
                        bf.Serialize(ms, getMessageResponse);
                        // The Item's requestid becomes the row's GUID. When it equals Guid.Empty's
                        // text, a fresh Guid is generated so the row still gets a non-empty
                        // identifier.
                        if (getMessageResponse.Item.requestid.ToString() != Guid.Empty.ToString()) {
                            myRow["SeFKResponseMessageGUID"] = new System.Guid(getMessageResponse.Item.requestid);
                        }
                        else {
                            myRow["SeFKResponseMessageGUID"] = System.Guid.NewGuid();
                        }
                        myRow["XMLMessage"] = ms.ToArray();
                        ms.Close();
                        // ResponseType is chosen by exact Item type. The checks are independent
                        // ifs, but an object has only one runtime type, so at most one of them
                        // matches. An Item type not listed here, such as ErrorResponseType, leaves
                        // the column at its default.
                        if (getMessageResponse.Item.GetType() == typeof(TandenV4.ClaimResponseType) ||
                            getMessageResponse.Item.GetType() == typeof(TandenV4.SubmitClaimResponse3Type) ||
                            getMessageResponse.Item.GetType() == typeof(TandenV4.SubmitClaimResponse4Type)) {
                            myRow["ResponseType"] = (short)FKResoponseType.Claim;
                        }
                        if (getMessageResponse.Item.GetType() == typeof(TandenV4.PreAssessmentClaimResponse3Type) ||
                            getMessageResponse.Item.GetType() == typeof(TandenV4.PreAssessmentClaimResponse4Type)) {
                            myRow["ResponseType"] = (short)FKResoponseType.PreAssessment;
                        }
                        if (getMessageResponse.Item.GetType() == typeof(TandenV4.SubscriptionDentalCareNotificationResponse4Type) ||
                            getMessageResponse.Item.GetType() == typeof(TandenV4.SubscriptionDentalCareNotificationResponse3Type)) {
                            myRow["ResponseType"] = (short)FKResoponseType.Subscription;
                        }
                        if (getMessageResponse.Item.GetType() == typeof(TandenV4.PaymentSpecificationResponse2Type)) {
                            myRow["ResponseType"] = (short)FKResoponseType.Payment;
                        }
                        if (getMessageResponse.Item.GetType() == typeof(TandenV4.ErrorMessageType)) {
                            myRow["ResponseType"] = (short)FKResoponseType.Error;
                        }
                        if (getMessageResponse.Item.GetType() == typeof(TandenV4.TestRoundTripResponseType)) {
                            myRow["ResponseType"] = (short)FKResoponseType.TestRoundTrip; // test round trip message resp.
                        }
                        if (getMessageResponse.Item.GetType() == typeof(TandenV4.ReverseClaimResponseType)) {
                            myRow["ResponseType"] = (short)FKResoponseType.ReverseClaim; // Reverse ClaimResponseType
                        }
                        if (getMessageResponse.Item.GetType() == typeof(TandenV4.ReverseClaimResponse2Type)) {
                            myRow["ResponseType"] = (short)FKResoponseType.ReverseClaim2; // Reverse ClaimResponseType
                        }
                        if (getMessageResponse.Item.GetType() == typeof(TandenV4.SendAttachmentResponse2Type)) {
                            myRow["ResponseType"] = (short)FKResoponseType.SendAttachmentResponse; // SendAttachment ClaimResponseType
                        }
                        if (getMessageResponse.Item.GetType() == typeof(TandenV4.PreAssessmentSTBResponse3Type)) {
                            myRow["ResponseType"] = (short)FKResoponseType.PreAssessmentSTB; // PreAssessmentSTB ClaimResponseType
                        }
                        myRow["Business_ID"] = businessID;
                        myRow["ReceivedTime"] = DateTime.Now;
                        // Handled = 0 puts the row among the unhandled messages that
                        // GetUnhandeledMessagesByBusinessID_V3 and GetUnhandledMessagesCount_V3
                        // read.
                        myRow["Handled"] = 0;
                        dsSePreAssesmentJobMessage.Tables["SeFKResponseMessage"].Rows.Add(myRow);
                        // The row is saved on every pass, so each polled message is in the
                        // database before the next FKTVGetMessage call.
                        if (dsSePreAssesmentJobMessage.HasChanges()) {
                            tm.SaveFKResponseMessage_V3(dsSePreAssesmentJobMessage);
                        }
                        // Resetting getMessageResponse to null keeps the while loop polling. The
                        // DataSet is then cloned fresh so the next pass starts with an empty table
                        // and does not send the already saved row again.
                        if (requestID == Guid.Empty) {// we only need more than one if we want to get a specific response
                            getMessageResponse = null;
                            dsSePreAssesmentJobMessage = null;
                        }
                        // We clone the DataSet so we have a new one in the case we have more than one response
                        dsSePreAssesmentJobMessage = messagesTable.Clone();
                    }

                }
                // The count is of all unhandled messages of responseType held by the fetcher, not
                // of the messages fetched by this call. For example, three earlier unhandled rows
                // plus two new ones returns 5.
                return tf.GetUnhandledMessagesCount_V3(responseType);
            }
            catch (Exception ex) {
                // The OpusException objects built in these branches are local only; the final
                // statement rethrows the original exception, so callers receive the original
                // exception type, not an OpusException.
                if (ex.GetType() == typeof(WebException)) {
                    OpusException oex = new OpusException("An error occured while trying to access the network",
                        OpusExceptionType.ServerGeneral,
                        (WebException)ex);
                }
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException)) {//the XML is wrongly formatted
                    OpusException oex = new OpusException("The data sent to FK, are not formatted correctly",
                        OpusExceptionType.ServerGeneral,
                        (System.Web.Services.Protocols.SoapException)ex);
                }
                else if (ex.GetType() == typeof(OpusException)) {//The opusexception was already carried out!
                    OpusException oex = (OpusException)ex;
                }
                else {
                    OpusException oex = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }
                throw ex;// we will catch in the upper function!
            }
        }


        /// <summary>
        /// Single-poll variant that classifies the reply instead of counting messages. It returns
        /// None for an empty queue and otherwise starts from OK. Claim and ErrorMessageType items
        /// are graded by GetSubmitClaimResponseType. The row is built as in the looping overload
        /// but is saved only when saveToDB is true.
        /// </summary>
        public virtual FKResponseResultType TandenGetMessage_V4(string strUserSSN, int businessID, string organizationNo, string clinicID, Guid requestID, Boolean saveToDB) {
            DataSet ds = new DataSet();
            try {// Here we create the hole process for using FK the request that we have. 
                TandenV4.GetMessageRequestType getMessageTandenRequest = new TandenV4.GetMessageRequestType();
                TandenV4.TandenService ws = new TandenV4.TandenService(
                    this.UrlEndpoint,
                    this.WSCriticalTimeout);
                TandenFetcher tf = new TandenFetcher();
                TandenModifier tm = new TandenModifier();
                TandenV4.GetMessageResponseType getMessageResponse = null;
                DataRow myRow = null;

                tm.LoginInfo = LoginInfo;
                tf.LoginInfo = LoginInfo;
                ws.ClientCertificates.Add(GetTandenCertificate_V4(businessID));
                FKResponseResultType result = FKResponseResultType.OK;

                getMessageTandenRequest.requestid = System.Guid.NewGuid().ToString();//The requestID is always a new requestID
                getMessageTandenRequest.productname = _productname;
                getMessageTandenRequest.versionnumber = _productVersion;
                getMessageTandenRequest.organizationnumber = organizationNo.Replace("-", "");//Fix the organizationnumber
                getMessageTandenRequest.organizationnumber = getMessageTandenRequest.organizationnumber.Replace(" ", "");//remove spaces if they exist
                getMessageTandenRequest.clinicid = clinicID.Replace(" ", "");
                getMessageTandenRequest.vendorname = _vendorname;
                getMessageTandenRequest.userid = strUserSSN.Replace("-", "");
                getMessageTandenRequest.shsinvokedinterface = TandenV4.RequestTypeShsinvokedinterface.GetMessage.ToString();

                // Unlike the looping overload, messagerequestid is always set, even to
                // Guid.Empty's text.
                getMessageTandenRequest.messagerequestid = requestID.ToString();

                DataSet messagesTable = tf.GetUnhandeledMessagesByBusinessID_V3(-1, FKResoponseType.None);
                DataSet dsSePreAssesmentJobMessage = messagesTable.Clone();
                System.IO.MemoryStream ms = null;

                getMessageResponse = ws.FKTVGetMessage(getMessageTandenRequest);
                // An empty queue gives None and stores nothing. A reply whose requestid equals
                // Guid.Empty's text skips both branches and returns OK with nothing stored.
                if (getMessageResponse.Item.GetType() == typeof(TandenV4.QueueEmptyResponseType)) {
                    result = FKResponseResultType.None;
                }
                else if (getMessageResponse.requestid.ToString() != Guid.Empty.ToString()) {
                    XmlSerializer serializer = null;
                    if (getMessageResponse.Item.GetType() == typeof(TandenV4.ErrorResponseType)) {//for future modification it is important to take care of error messages
                        serializer = new XmlSerializer(typeof(TandenV4.ErrorResponseType));
                    }
                    else {
                        serializer = new XmlSerializer(typeof(TandenV4.GetMessageResponseType));
                    }
                    myRow = dsSePreAssesmentJobMessage.Tables["SeFKResponseMessage"].NewRow();

                    ms = new System.IO.MemoryStream();

                    System.Runtime.Serialization.Formatters.Binary.BinaryFormatter bf = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                    bf.Serialize(ms, getMessageResponse);
                    if (getMessageResponse.Item.requestid.ToString() != Guid.Empty.ToString()) {
                        myRow["SeFKResponseMessageGUID"] = new System.Guid(getMessageResponse.Item.requestid);
                    }
                    else {
                        myRow["SeFKResponseMessageGUID"] = System.Guid.NewGuid();
                    }
                    myRow["XMLMessage"] = ms.ToArray();
                    ms.Close();
                    if (getMessageResponse.Item.GetType() == typeof(TandenV4.ClaimResponseType) ||
                        getMessageResponse.Item.GetType() == typeof(TandenV4.SubmitClaimResponse3Type) ||
                        getMessageResponse.Item.GetType() == typeof(TandenV4.SubmitClaimResponse4Type)) {
                        myRow["ResponseType"] = (short)FKResoponseType.Claim;
                        // For claims, the outcome comes from the claim content. For example, a
                        // SubmitClaimResponse3Type with claimstatus D yields NotOk.
                        result = GetSubmitClaimResponseType(getMessageResponse);
                    }
                    if (getMessageResponse.Item.GetType() == typeof(TandenV4.PreAssessmentClaimResponse3Type) ||
                        getMessageResponse.Item.GetType() == typeof(TandenV4.PreAssessmentClaimResponse4Type)) {
                        myRow["ResponseType"] = (short)FKResoponseType.PreAssessment;
                    }
                    if (getMessageResponse.Item.GetType() == typeof(TandenV4.SubscriptionDentalCareNotificationResponse4Type) ||
                        getMessageResponse.Item.GetType() == typeof(TandenV4.SubscriptionDentalCareNotificationResponse3Type)) {
                        myRow["ResponseType"] = (short)FKResoponseType.Subscription;
                    }
                    if (getMessageResponse.Item.GetType() == typeof(TandenV4.PaymentSpecificationResponse2Type)) {
                        myRow["ResponseType"] = (short)FKResoponseType.Payment;
                    }
                    if (getMessageResponse.Item.GetType() == typeof(TandenV4.ErrorMessageType)) {
                        myRow["ResponseType"] = (short)FKResoponseType.Error;
                        // Error messages are graded by their first error code, giving
                        // TechnicalError or NotOk.
                        result = GetSubmitClaimResponseType(getMessageResponse);
                    }
                    if (getMessageResponse.Item.GetType() == typeof(TandenV4.TestRoundTripResponseType)) {
                        myRow["ResponseType"] = (short)FKResoponseType.TestRoundTrip; // test round trip message resp.
                    }
                    if (getMessageResponse.Item.GetType() == typeof(TandenV4.ReverseClaimResponseType)) {
                        myRow["ResponseType"] = (short)FKResoponseType.ReverseClaim; // Reverse ClaimResponseType
                    }
                    if (getMessageResponse.Item.GetType() == typeof(TandenV4.ReverseClaimResponse2Type)) {
                        myRow["ResponseType"] = (short)FKResoponseType.ReverseClaim2; // Reverse ClaimResponseType
                    }
                    if (getMessageResponse.Item.GetType() == typeof(TandenV4.SendAttachmentResponse2Type)) {
                        myRow["ResponseType"] = (short)FKResoponseType.SendAttachmentResponse; // SendAttachment ClaimResponseType
                    }
                    if (getMessageResponse.Item.GetType() == typeof(TandenV4.PreAssessmentSTBResponse3Type)) {
                        myRow["ResponseType"] = (short)FKResoponseType.PreAssessmentSTB; // PreAssessmentSTB ClaimResponseType
                    }
                    myRow["Business_ID"] = businessID;
                    myRow["ReceivedTime"] = DateTime.Now;
                    myRow["Handled"] = 0;
                    dsSePreAssesmentJobMessage.Tables["SeFKResponseMessage"].Rows.Add(myRow);
                    // The non-short-circuit & evaluates both operands. HasChanges is true here
                    // after Rows.Add, so saveToDB alone decides whether the row is written, and
                    // the result is returned either way.
                    if (dsSePreAssesmentJobMessage.HasChanges() & saveToDB) {
                        tm.SaveFKResponseMessage_V3(dsSePreAssesmentJobMessage);
                    }

                }
                return result;
            }
            catch (Exception ex) {
                // As in the counting overload, these branches only build local objects, and the
                // original exception is what reaches the caller.
                if (ex.GetType() == typeof(WebException)) {
                    OpusException oex = new OpusException("An error occured while trying to access the network",
                        OpusExceptionType.ServerGeneral,
                        (WebException)ex);
                }
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException)) {//the XML is wrongly formatted
                    OpusException oex = new OpusException("The data sent to FK, are not formatted correctly",
                        OpusExceptionType.ServerGeneral,
                        (System.Web.Services.Protocols.SoapException)ex);
                }
                else if (ex.GetType() == typeof(OpusException)) {//The opusexception was already carried out!
                    OpusException oex = (OpusException)ex;
                }
                else {
                    OpusException oex = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }
                throw ex;// we will catch in the upper function!
            }
        }

        /// <summary>
        /// Grades a reply, starting from OK and checking the Item's exact type. For an
        /// ErrorMessageType, the first error's code "002" gives TechnicalError and any other code
        /// gives NotOk. A ClaimResponseType with any failed reimbursement gives NotOk. For
        /// SubmitClaimResponse3Type and SubmitClaimResponse4Type, status D gives NotOk, M gives
        /// ManualHandling, and any other status leaves OK. Item types not listed stay OK.
        /// </summary>
        private FKResponseResultType GetSubmitClaimResponseType(TandenV4.GetMessageResponseType response) {
            FKResponseResultType result = FKResponseResultType.OK;
            if (response.Item.GetType() == typeof(TandenV4.ErrorMessageType)) {
                // Only error[0] is examined, so the error array must hold at least one entry, or
                // an IndexOutOfRangeException is thrown.
                if (((TandenV4.ErrorMessageType)response.Item).error[0].errorcode == "002") {
                    result = FKResponseResultType.TechnicalError;
                }
                else {
                    result = FKResponseResultType.NotOk;
                }
            }
            if (response.Item.GetType() == typeof(TandenV4.ClaimResponseType)) {
                // failedreimbursement must be non-null, since its Length is read. An empty array
                // keeps OK and one entry gives NotOk.
                if (((TandenV4.ClaimResponseType)response.Item).failedreimbursement.Length != 0) {
                    result = FKResponseResultType.NotOk;
                }
            }
            if (response.Item.GetType() == typeof(TandenV4.SubmitClaimResponse3Type)) {
                TandenV4.SubmitClaimResponse3Type submitClaimresponse = (TandenV4.SubmitClaimResponse3Type)response.Item;
                // The 3 and 4 claim response types are graded identically; a status that is
                // neither D nor M leaves the result at OK.
                if (submitClaimresponse.claimstatus == TandenV4.ClaimStatusType.D) {
                    result = FKResponseResultType.NotOk;

                }
                else if (submitClaimresponse.claimstatus == TandenV4.ClaimStatusType.M) {
                    result = FKResponseResultType.ManualHandling;
                }
            }
            if (response.Item.GetType() == typeof(TandenV4.SubmitClaimResponse4Type)) {
                TandenV4.SubmitClaimResponse4Type submitClaimresponse = (TandenV4.SubmitClaimResponse4Type)response.Item;
                if (submitClaimresponse.claimstatus == TandenV4.ClaimStatusType.D) {
                    result = FKResponseResultType.NotOk;

                }
                else if (submitClaimresponse.claimstatus == TandenV4.ClaimStatusType.M) {
                    result = FKResponseResultType.ManualHandling;
                }
            }
            return result;
        }

        /// <summary>
        /// Submits a dental-care contract row and returns the service's request id. It returns
        /// Guid.Empty when VerifyData_V4 rejects the organization, user and clinic, or when the row
        /// has no RequestID. A null or error reply becomes an OpusException thrown after the catch
        /// block, so it is not remapped there. Only after a successful reply is the submission
        /// recorded in the database.
        /// </summary>
        public virtual Guid TandenSubmitDentalcareContract_V4(DataRow contractRow, List<string> diagnosisList, string strUserSSN, int businessID, string country, string displayedPersonalNo, string euCertificate, string passportNo) {
            OpusException o = null;
            TandenV4.ResponseType tandenResponse = null;
            TandenModifier tm = new TandenModifier();
            try {
                string orgNo = Functions.NotDBNullString(contractRow["OrganizationNumber"]);
                string userNo = strUserSSN;
                int clinicNo = Functions.NotDBNullInt(contractRow["ClinicID"]);
                if (!VerifyData_V4(orgNo, userNo, clinicNo.ToString(), "191212121212")) {
                    return System.Guid.Empty;
                }

                TandenV4.SubscriptionDentalCareNotificationRequest4Type submitDentalCareContractRequest = new TandenV4.SubscriptionDentalCareNotificationRequest4Type();
                TandenV4.SubscriptionDefinition2Type submitDentalCareContractXSubscriptionDefinition = new TandenV4.SubscriptionDefinition2Type();
                TandenV4.ATBUsageType2 submitDentalCareContractXSubscriptionDefinitionATBUsage = new TandenV4.ATBUsageType2();
                TandenV4.TandenService ws = new TandenV4.TandenService(UrlEndpoint, WSCriticalTimeout);
                ws.ClientCertificates.Add(GetTandenCertificate_V4(businessID));


                //Get the patient identity information
                TandenV4.ItemChoiceType7 patientIdentityChoiceType = TandenV4.ItemChoiceType7.socialsecuritynumber;
                // The choice type starts as socialsecuritynumber and is passed by ref, so
                // GetPatientIdentity_V4 can switch it to another identity kind. Item and
                // ItemElementName are set from this pair together so that they match.
                string patientIdentity = GetPatientIdentity_V4((int)contractRow["PatientActor_ID"], ref patientIdentityChoiceType, country, displayedPersonalNo, euCertificate, passportNo);

                // The request id is taken from the contract row rather than generated, so sending
                // the same row again reuses its id.
                if (contractRow["RequestID"] == DBNull.Value) {
                    return System.Guid.Empty;
                }
                else {
                    submitDentalCareContractRequest.requestid = contractRow["RequestID"].ToString();
                }
                submitDentalCareContractRequest.productname = _productname;
                submitDentalCareContractRequest.versionnumber = _productVersion;
                submitDentalCareContractRequest.organizationnumber = contractRow["OrganizationNumber"].ToString().Replace("-", "");
                submitDentalCareContractRequest.organizationnumber = submitDentalCareContractRequest.organizationnumber.Replace(" ", "");
                // ClinicID is sent as stored, without the space stripping that the GetMessage
                // requests apply.
                submitDentalCareContractRequest.clinicid = contractRow["ClinicID"].ToString();
                submitDentalCareContractRequest.vendorname = _vendorname;
                submitDentalCareContractRequest.userid = strUserSSN.Replace("-", "");
                submitDentalCareContractRequest.shsinvokedinterface = TandenV4.RequestTypeShsinvokedinterface.SubscriptionDentalCarev4.ToString();
                submitDentalCareContractRequest.Item = patientIdentity;
                submitDentalCareContractRequest.ItemElementName = patientIdentityChoiceType;
                submitDentalCareContractRequest.externalid = contractRow["SeDentalCareContractMessageID"].ToString();
                // stbcause is sent only when the value read is positive; otherwise the field is
                // left unset.
                if (Functions.NotDBNullInt(contractRow["STBCause"]) > 0)
                    submitDentalCareContractRequest.stbcause = contractRow["STBCause"].ToString();

                submitDentalCareContractXSubscriptionDefinition.startdate = (DateTime)contractRow["StartDate"];
                submitDentalCareContractXSubscriptionDefinition.enddate = (DateTime)contractRow["EndDate"];
                // ATB usage is attached only for a positive demand. decimal.ToInt32 truncates
                // toward zero, so an ATBDemand of 3.7 is sent as "3".
                if (Functions.NotDBNullDecimal(contractRow["ATBDemand"]) > 0) {
                    Int32 tmpInt = decimal.ToInt32(Functions.NotDBNullDecimal(contractRow["ATBDemand"]));
                    submitDentalCareContractXSubscriptionDefinitionATBUsage.atbnumber = tmpInt.ToString();
                    submitDentalCareContractXSubscriptionDefinitionATBUsage.teethcount = contractRow["TeethCount"].ToString();
                    submitDentalCareContractXSubscriptionDefinitionATBUsage.untreatedteethcount = contractRow["UntreatedTeethCount"].ToString();
                    submitDentalCareContractRequest.atbusage = submitDentalCareContractXSubscriptionDefinitionATBUsage;
                }
                // Convert.ToInt32 on a decimal rounds to the nearest integer, with halves going to
                // the even neighbour: 1250.5 gives "1250" and 1251.5 gives "1252". ContractPrice,
                // StartDate and EndDate are cast directly, so DBNull in those columns throws
                // InvalidCastException.
                submitDentalCareContractXSubscriptionDefinition.price = Convert.ToInt32((Decimal)contractRow["ContractPrice"]).ToString();
                // The diagnosis array is sized to the list, so an empty list sends an empty array.
                submitDentalCareContractXSubscriptionDefinition.diagnosis = new string[diagnosisList.Count];

                for (int i = 0; i < diagnosisList.Count; i++) {
                    submitDentalCareContractXSubscriptionDefinition.diagnosis[i] = diagnosisList[i].ToString();
                }
                submitDentalCareContractRequest.Item1 = submitDentalCareContractXSubscriptionDefinition;


                // The returned ResponseType can be the ErrorResponseType subtype, which is checked
                // below instead of being caught as an exception.
                tandenResponse = ws.FKTVSubscriptionDentalCarev4(submitDentalCareContractRequest);

                if (tandenResponse == null) {
                    o = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (tandenResponse.GetType() == typeof(TandenV4.ErrorResponseType)) {
                    // Service-reported errors are turned into an OpusException by
                    // GetOpusException_V4 and held in o until the try/catch has ended.
                    o = GetOpusException_V4((TandenV4.ErrorResponseType)tandenResponse, true);
                }
            }
            catch (Exception ex) {
                OpusException oex = null;
                if (ex.GetType() == typeof(WebException)) { //network errors and so on
                    oex = new OpusException("An error occured while trying to access the network",
                        OpusExceptionType.ServerGeneral,
                        (WebException)ex);
                }
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException)) {//Soap errors
                    System.Web.Services.Protocols.SoapException spx = (System.Web.Services.Protocols.SoapException)ex;
                    oex = new OpusException(spx.Detail.InnerText,
                        OpusExceptionType.ServerGeneral,
                        spx);
                }
                else if (ex.GetType() == typeof(OpusException)) {
                    oex = (OpusException)ex;
                }
                else {
                    oex = new OpusException(ex.Message,
                        OpusExceptionType.ServerGeneral,
                        ex);
                }
                throw oex;
            }



            // When o is null here, tandenResponse is non-null and not an error reply, which the
            // code below relies on when it reads requestid.
            if (o != null) {
                throw o;
            }

            try {
                // A new connection is opened and passed by ref to
                // SaveSubmittedDentalCareContract_V3. The submission is recorded only after the
                // service accepted the contract, so a failed submit leaves the row unrecorded.
                SqlConnection sqlc = new SqlConnection(LoginInfo.ConnectionString);
                sqlc.Open();
                tm.SaveSubmittedDentalCareContract_V3(contractRow["SeDentalCareContractID"].ToString(), contractRow["SeDentalCareContractMessageID"].ToString(), ref sqlc);
                // The returned id is the service's requestid, which must be in Guid format, or the
                // Guid constructor throws FormatException.
                return new Guid(tandenResponse.requestid);
            }
            catch (Exception ex) {
                throw ex;
            }
        }


    }
}
