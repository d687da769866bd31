/*
 * Sends test, connectivity and get-message requests to the dental claims web service through
 * TandenService, using a client certificate chosen per business, and folds the stored responses
 * back into claim message rows. TandenGetMessage_V8 polls the service queue and saves each
 * non-empty response as a binary-serialized row through TandenModifier, tagged with a
 * response-type code and Handled = 0. GetTestRoundTripResponse_V8 and ProcessClaimResponses_V8
 * read those stored rows back through TandenFetcher and the Get*Response_V8 helpers.
 * ProcessClaimResponses_V8 edits claim and treatment rows in memory, then saves them together with
 * the handled request IDs in one SQL transaction. Every outgoing request carries the same identity
 * fields: product name, version and vendor, plus the organization number without dashes and spaces
 * and the user id without dashes.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Security.Cryptography.X509Certificates;
using System.Net.Security;
using System.Xml.Serialization;
using OPUS.DataAccess.Dental.TandenV8;
using System.ServiceModel;
using System.Data;
using System.Data.SqlClient;
using System.Reflection;
using System.ServiceModel.Channels;
using System.Runtime.Serialization.Formatters.Binary;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Controllers;
using Microsoft.Web.Services3;
using OPUS.General;
using OPUS.Main;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        #region ProcessClaimResponses_V8
        #endregion


        #region TandenTestRoundTrip_V8
        /// <summary>
        /// Sends a TestRoundTrip request and returns the request id found on the receipt.
        /// Validation failure returns Guid.Empty without calling the service. A null receipt or an
        /// ErrorResponseType receipt throws an OpusException. Those checks sit after the try block,
        /// so their exceptions are not rewrapped by GetOpusException.
        /// </summary>
        public Guid TandenTestRoundTrip_V8(string strUserSSN, int businessID, string organizationNo, string clinicID, string dentistID)
        {
            // Declared outside the try so that the receipt checks after the catch can read it.
            ResponseType receiptCheck = null;

            // When VerifyData_V8 fails, the caller gets Guid.Empty, not an exception, and nothing
            // is sent.
            if (!VerifyData_V8(organizationNo, strUserSSN, clinicID, dentistID)) return Guid.Empty;
            
            try
            {
                TestRoundTripRequestType requestType = new TestRoundTripRequestType();
                // A new service client is created on each call with the default timeout. The
                // certificate of the given business is attached so that the call is made under
                // that business's identity.
                TandenService ws = new TandenService(UrlEndpoint, WSDefaultTimeout);
                ws.ClientCertificates.Add(GetTandenCertificate_V8(businessID));

                // Each call gets a fresh request id, so two test calls never share one.
                requestType.requestid = Guid.NewGuid().ToString();
                requestType.productname = _productname;
                requestType.versionnumber = _productVersion;
                // The dashes are removed here and the spaces on the next line; for example
                // "556677-8899 " becomes "5566778899".
                requestType.organizationnumber = organizationNo.Replace("-", "");
                requestType.organizationnumber = requestType.organizationnumber.Replace(" ", "");
                requestType.clinicid = clinicID;
                requestType.vendorname = _vendorname;
                // Only dashes are stripped from the user id, not spaces, so "800101-1234" becomes
                // "8001011234".
                requestType.userid = strUserSSN.Replace("-", "");
                // The enum member's name is sent as a string to mark which interface is being
                // invoked.
                requestType.shsinvokedinterface = RequestTypeShsinvokedinterface.TestRoundTrip.ToString();
                receiptCheck = ws.FKTVTestRoundTrip(requestType);
            }
            catch (Exception ex)
            {
                // Any failure inside the try, whether building the request or calling the service,
                // is converted by GetOpusException before it reaches the caller.
                throw GetOpusException(ex);
            }

            if (receiptCheck == null)
            {
                throw new OpusException("The webservice returned null-value!", OPUS.General.OpusExceptionType.WebService);
            }
            // The exact runtime type is compared, so only an ErrorResponseType instance itself
            // takes this branch, not a type derived from it.
            if (receiptCheck.GetType() == typeof(OPUS.DataAccess.Dental.TandenV8.ErrorResponseType))
            {
                throw GetOpusException_V8((ErrorResponseType)receiptCheck, true);
            }

            // new Guid throws a FormatException if the receipt's requestid is not GUID text.
            return new Guid(receiptCheck.requestid);
        }
        #endregion


        #region GetTestRoundTripResponse_V8
        /// <summary>
        /// Builds a one-table DataSet with the columns RequestID and ReceivedTime from the
        /// unhandled TestRoundTrip messages stored for the business. Each stored message is
        /// deserialized and its round-trip request id is read out. Nothing here marks the messages
        /// as handled, so calling again returns the same rows as long as they stay unhandled.
        /// </summary>
        public DataSet GetTestRoundTripResponse_V8(int businessID)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;
            MemoryStream memStream = null;
            object o;
            TestRoundTripResponseType roundTripResponse = null;
            // The fetcher result must contain a table named "SeFKResponseMessage" with the columns
            // XMLMessage and ReceivedTime. The row loop below reads that table.
            DataSet dsMessages = tf.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.TestRoundTrip);
            DataSet ds = new DataSet();
            ds.Tables.Add(new DataTable("TestRoundTripResponse"));
            DataRow row = null;
            ds.Tables["TestRoundTripResponse"].Columns.Add("RequestID", typeof(Guid));
            ds.Tables["TestRoundTripResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            for (int i = 0; i < dsMessages.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                row = ds.Tables["TestRoundTripResponse"].NewRow();
                XmlSerializer xmlSerializer = new XmlSerializer(typeof(ResponseType));
                BinaryFormatter bf = new BinaryFormatter();
                // The custom binder takes part in deciding which types the stored bytes are mapped
                // to during deserialization.
                bf.Binder = new BusinessLogicSerializationBinder();
                // Despite its name, the XMLMessage column holds the bytes that TandenGetMessage_V8
                // wrote with BinaryFormatter from the whole GetMessageResponseType object.
                memStream = new MemoryStream((byte[])dsMessages.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);

                o = bf.Deserialize(memStream);
                // GetMessageResponseType_V8 turns the deserialized object into a response whose
                // Item is cast here. If a stored row held a different Item type, the cast would
                // throw InvalidCastException.
                roundTripResponse = (TestRoundTripResponseType)GetMessageResponseType_V8(o).Item;

                // The stream is closed only when deserialization and the cast succeed, because an
                // exception before this line leaves the method.
                memStream.Close();
                row["RequestID"] = new Guid(roundTripResponse.requestid);
                // ReceivedTime comes from the stored row, which TandenGetMessage_V8 sets to the
                // local time at which the message was saved, not the time the service sent it.
                row["ReceivedTime"] = (DateTime)dsMessages.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];

                ds.Tables["TestRoundTripResponse"].Rows.Add(row);
            }
            return ds;
        }
        #endregion



        #region TandenTestConnectivity_V8
        /// <summary>
        /// Sends a TestConnectivity request and returns the receipt's request id, or Guid.Empty
        /// when validation fails or the service returns null. Unlike the round trip, a null receipt
        /// does not throw, and there is no error-type check, because the result is a ReceiptType.
        /// </summary>
        public Guid TandenTestConnectivity_V8(string strUserSSN, int businessID, string organizationNo)
        {
            // Fixed clinic and dentist values are passed to validation in place of caller input.
            // The connectivity request sets no clinic id.
            if (!VerifyData_V8(organizationNo, strUserSSN, "33399699", "190001010008")) return Guid.Empty;

            RequestType requestType;
            ReceiptType receiptCheck;

            try
            {
                requestType = new RequestType();
                TandenService ws = new TandenService(UrlEndpoint, WSDefaultTimeout);
                ws.ClientCertificates.Add(GetTandenCertificate_V8(businessID));
                requestType.requestid = Guid.NewGuid().ToString();
                requestType.productname = _productname;
                requestType.versionnumber = _productVersion;
                requestType.organizationnumber = organizationNo.Replace("-", "");
                requestType.organizationnumber = requestType.organizationnumber.Replace(" ", "");
                requestType.vendorname = _vendorname;
                requestType.userid = strUserSSN.Replace("-", "");
                requestType.shsinvokedinterface = RequestTypeShsinvokedinterface.TestConnectivity.ToString();

                // The service returns the receipt directly, so no later queue read is needed to
                // confirm the call.
                receiptCheck = ws.FKTVTestConnectivity(requestType);
            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }

            if (receiptCheck != null)
            {
                // new Guid throws a FormatException if requestid is not GUID text; that exception
                // is outside the try and is not wrapped.
                return new Guid(receiptCheck.requestid);
            }
            else
            {
                return Guid.Empty;
            }
        }
        #endregion


        #region TandenGetMessage_V8
        /// <summary>
        /// Convenience overload that polls the whole queue and counts all unhandled messages, using
        /// FKResoponseType.None and no specific request id.
        /// </summary>
        public int TandenGetMessage_V8(string strUserSSN, int businessID, string organizationNo, string clinicID)
        {
            return TandenGetMessage_V8(strUserSSN, businessID, organizationNo, clinicID, FKResoponseType.None, Guid.Empty);
        }

        /// <summary>
        /// Overload that asks for the message of one earlier request and still counts with
        /// FKResoponseType.None.
        /// </summary>
        public int TandenGetMessage_V8(string strUserSSN, int businessID, string organizationNo, string clinicID, Guid requestID)
        {
            return TandenGetMessage_V8(strUserSSN, businessID, organizationNo, clinicID, FKResoponseType.None, requestID);
        }

        /// <summary>
        /// Polls the service queue and stores each response as an unhandled row, then returns the
        /// fetcher's count of unhandled messages of responseType. With Guid.Empty the loop keeps
        /// fetching until the service returns QueueEmptyResponseType or a response with an empty
        /// request id. With a request id it stops after the first stored message. Each message is
        /// saved before the next fetch, so an exception mid-loop keeps the messages already saved.
        /// </summary>
        public int TandenGetMessage_V8(string strUserSSN, int businessID, string organizationNo, string clinicID, FKResoponseType responseType, Guid requestID)
        {
            try
            {
                GetMessageRequestType requestType = new GetMessageRequestType();
                // This call uses WSCriticalTimeout instead of the default timeout used by the test
                // calls.
                TandenService ws = new TandenService(UrlEndpoint, WSCriticalTimeout);
                TandenFetcher fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;
                TandenModifier modifier = new TandenModifier();
                modifier.LoginInfo = LoginInfo;
                GetMessageResponseType responseMessage = null;
                DataRow row = null;

                ws.ClientCertificates.Add(GetTandenCertificate_V8(businessID));

                requestType.requestid = Guid.NewGuid().ToString();
                requestType.productname = _productname;
                requestType.versionnumber = _productVersion;
                requestType.organizationnumber = organizationNo.Replace("-", "");
                requestType.organizationnumber = requestType.organizationnumber.Replace(" ", "");
                requestType.clinicid = clinicID.Replace(" ", "");
                requestType.vendorname = _vendorname;
                requestType.userid = strUserSSN.Replace("-", "");
                requestType.shsinvokedinterface = RequestTypeShsinvokedinterface.GetMessage.ToString();
                // A specific request id is sent as messagerequestid; otherwise the field is sent
                // as null.
                if (requestID != Guid.Empty)
                {
                    requestType.messagerequestid = requestID.ToString();
                }
                else
                {
                    requestType.messagerequestid = null;
                }

                // This result is used only for its schema: Clone copies the tables and columns but
                // no rows, giving an empty set to fill.
                DataSet exampleResponseMessagesDS = fetcher.GetUnhandeledMessagesByBusinessID_V3(-1, FKResoponseType.None);
                DataSet responseMessagesDS = exampleResponseMessagesDS.Clone();

                Stream xmlMessage = null;

                // The loop runs while responseMessage is null. Leaving it non-null, as the
                // queue-empty and empty-id cases do, ends the polling.
                while (responseMessage == null)
                {
                    // If the service returned null, or a response with a null Item, the GetType
                    // call on the next line would throw a NullReferenceException. That exception
                    // is wrapped by the catch below.
                    responseMessage = ws.FKTVGetMessage(requestType);

                    if (responseMessage.Item.GetType() != typeof(QueueEmptyResponseType))
                    {
                        // The outer request id is compared as a string with Guid.Empty's text. A
                        // response with an empty id is neither stored nor reset to null, so the
                        // loop ends.
                        if (responseMessage.requestid != Guid.Empty.ToString())
                        {
                            if (responseMessage.Item.GetType() == typeof(ErrorResponseType))
                            {
                                XmlSerializer xmlSerializer = new XmlSerializer(typeof(ErrorResponseType));
                            }
                            else
                            {
                                XmlSerializer xmlSerializer = new XmlSerializer(typeof(GetMessageResponseType));
                            }

                            // The new row takes the cloned table's schema but is not part of the
                            // table until Rows.Add below.
                            row = responseMessagesDS.Tables["SeFKResponseMessage"].NewRow();

                            BinaryFormatter bf = new BinaryFormatter();
                            xmlMessage = new MemoryStream();
                            // The whole response, envelope and Item, is binary-serialized.
                            // GetTestRoundTripResponse_V8 reverses this with BinaryFormatter and
                            // GetMessageResponseType_V8.
                            bf.Serialize(xmlMessage, responseMessage);

                            // The row key comes from the inner Item's request id. When that equals
                            // Guid.Empty, a fresh Guid is used instead so the column still gets a
                            // distinct value.
                            if (responseMessage.Item.requestid != Guid.Empty.ToString())
                            {
                                row["SeFKResponseMessageGUID"] = new Guid(responseMessage.Item.requestid);
                            }
                            else
                            {
                                row["SeFKResponseMessageGUID"] = Guid.NewGuid();
                            }
                            row["XMLMessage"] = ((MemoryStream)xmlMessage).ToArray();
                            ((MemoryStream)xmlMessage).Close();

                            // Each if below tests one exact runtime type. An Item matching none of
                            // them leaves ResponseType at whatever the new row holds. Claim
                            // responses of versions 1 and 3 to 6 share one code.
                            if (responseMessage.Item.GetType() == typeof(ClaimResponseType) ||
                                responseMessage.Item.GetType() == typeof(SubmitClaimResponse3Type) ||
                                responseMessage.Item.GetType() == typeof(SubmitClaimResponse4Type) ||
                                responseMessage.Item.GetType() == typeof(SubmitClaimResponse5Type) ||
                                responseMessage.Item.GetType() == typeof(SubmitClaimResponse6Type))
                            {
                                row["ResponseType"] = (int)FKResoponseType.Claim;
                            }
                            // The three pre-assessment claim response versions share the
                            // PreAssessment code, which is kept apart from the STB pre-assessment
                            // code set further down.
                            if (responseMessage.Item.GetType() == typeof(PreAssessmentClaimResponse3Type) ||
                                responseMessage.Item.GetType() == typeof(PreAssessmentClaimResponse4Type) ||
                                responseMessage.Item.GetType() == typeof(PreAssessmentClaimResponse5Type))
                            {
                                row["ResponseType"] = (int)FKResoponseType.PreAssessment;
                            }
                            if (responseMessage.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponse4Type))
                            {
                                row["ResponseType"] = (int)FKResoponseType.Subscription;
                            }
                            if (responseMessage.Item.GetType() == typeof(PaymentSpecificationResponse2Type) ||
                                responseMessage.Item.GetType() == typeof(PaymentSpecificationResponse3Type))
                            {
                                row["ResponseType"] = (int)FKResoponseType.Payment;
                            }
                            // ErrorMessageType is classified here; it is tested separately from
                            // the ErrorResponseType check made earlier.
                            if (responseMessage.Item.GetType() == typeof(ErrorMessageType))
                            {
                                row["ResponseType"] = (int)FKResoponseType.Error;
                            }
                            if (responseMessage.Item.GetType() == typeof(TestRoundTripResponseType))
                            {
                                row["ResponseType"] = (int)FKResoponseType.TestRoundTrip;
                            }
                            if (responseMessage.Item.GetType() == typeof(ReverseClaimResponseType))
                            {
                                row["ResponseType"] = (int)FKResoponseType.ReverseClaim;
                            }
                            // The two reverse-claim response versions get separate codes, unlike
                            // the claim and pre-assessment versions.
                            if (responseMessage.Item.GetType() == typeof(ReverseClaimResponse2Type))
                            {
                                row["ResponseType"] = (int)FKResoponseType.ReverseClaim2;
                            }
                            if (responseMessage.Item.GetType() == typeof(SendAttachmentResponse2Type))
                            {
                                row["ResponseType"] = (int)FKResoponseType.SendAttachmentResponse;
                            }
                            if (responseMessage.Item.GetType() == typeof(PreAssessmentSTBResponse3Type) || responseMessage.Item.GetType() == typeof(PreAssessmentSTBResponse4Type))
                            {
                                row["ResponseType"] = (int)FKResoponseType.PreAssessmentSTB;
                            }

                            // Handled = 0 stores the message as not yet processed.
                            // ProcessClaimResponses_V8 later passes the request ids it dealt with
                            // to SaveHandledFKResponseMessages_V3.
                            row["Business_ID"] = businessID;
                            // The local time is used as the received time, so ReceivedTime records
                            // when the row was stored.
                            row["ReceivedTime"] = DateTime.Now;
                            row["Handled"] = 0;

                            responseMessagesDS.Tables["SeFKResponseMessage"].Rows.Add(row);
                            // After Rows.Add, HasChanges is true, so each fetched message is saved
                            // on its own before the next service call.
                            if (responseMessagesDS.HasChanges())
                            {
                                modifier.SaveFKResponseMessage_V3(responseMessagesDS);
                            }

                            // Without a specific request id, responseMessage is reset to null so
                            // the while loop fetches the next queued message. With one, the loop
                            // ends after this message.
                            if (requestID == Guid.Empty)
                            {
                                responseMessage = null;
                                responseMessagesDS = null;
                            }
                            // A fresh empty copy is taken so the next save does not send the row
                            // that was just saved again.
                            responseMessagesDS = exampleResponseMessagesDS.Clone();

                        }
                    }
                }

                // The count covers all unhandled stored messages of responseType known to the
                // fetcher, not only the ones fetched in this call.
                return fetcher.GetUnhandledMessagesCount_V3(responseType);

            }
            catch (Exception ex)
            {
				// Errors from the service, the serializer or the database all leave through
				// GetOpusException.
				throw GetOpusException(ex);
			}
		}
		#endregion


        /// <summary>
        /// Maps a status code string to the short value of an FKResponseResultType. The input is
        /// trimmed and upper-cased first, so " a " becomes "A" and maps to Ok. Letters and digits
        /// can mean the same result: "D" and "2" both give NotOk. Any other code returns 0. A null
        /// string throws a NullReferenceException at Trim.
        /// </summary>
        private short GetFKResponseResultType_V8(string s)
        {
            switch (s.Trim().ToUpper())
            {
                case "A":
                case "1":
                    return (short)FKResponseResultType.Ok;
                case "D":
                case "2":
                    return (short)FKResponseResultType.NotOk;
                case "3":
                    return (short)FKResponseResultType.PartOk;
                case "P":
                    return (short)FKResponseResultType.TechnicalError;
                case "M":
                    return (short)FKResponseResultType.FKInternalError;
                case "S":
                    return (short)FKResponseResultType.PreAssessmentDenied;
                case "L":
                    return (short)FKResponseResultType.PreAssessmentOk;
                default: return 0;
            }
        }

        /// <summary>
        /// Applies the stored responses for a business to the unhandled claim messages of a clinic,
        /// in five passes: submit, pre-assessment, STB pre-assessment, error and attachment. Each
        /// pass finds the claim message by RequestID and updates only the first match. Claims whose
        /// FKResponse is already Ok keep their status, but their request id is still collected. The
        /// collected ids are passed to SaveHandledFKResponseMessages_V3 in the same transaction
        /// that saves the claim rows. The method returns the edited claim DataSet.
        /// </summary>
        public DataSet ProcessClaimResponses_V8(int businessID, string clinicID, Guid requestID)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;
            TandenModifier tm = new TandenModifier();
            tm.LoginInfo = LoginInfo;
            SqlTransaction transAction = null;
            SqlConnection connection = null;

            // Each helper receives the same businessID and requestID, and each returns its own
            // DataSet whose table names are used below.
            DataSet dsSubmitResponse = GetSubmitClaimResponse_V8(businessID, requestID);
            DataSet dsClaimMessages = GetUnHandledClaimMessageByClinicID_V8(clinicID);
            DataSet dsPreAssessmentResponse = GetPreAssessmentClaimResponse_V8(businessID, requestID);
            DataSet dsPreAssessmentSTBResponse = GetPreAssessmentSTBResponse_V8(businessID, requestID);
            DataSet dsErrorResponse = GetErrorResponse_V8(businessID, requestID);
            DataSet dsAttachmentResponse = GetAttachmentResponse_V8(businessID, requestID);
            // The views share rows with dsClaimMessages, so edits made through a view change the
            // DataSet that is saved and returned. Each RowFilter is reassigned for every response
            // row, so no filter carries over by design.
            DataView dvClaimMessages = new DataView(dsClaimMessages.Tables["SeClaimMessage"]);
            DataView dvClaimMessageTreatmentsMessages = new DataView(dsClaimMessages.Tables["SeClaimMessagetreatments"]);
            DataView dvSubmitResponse = new DataView(dsSubmitResponse.Tables["ItemResult"]);
            DataView dvPreAssessmentResponse = new DataView(dsPreAssessmentResponse.Tables["ItemResult"]);
            DataView dvSubmitResponseCommentary = new DataView(dsSubmitResponse.Tables["CommentaryDetail"]);
            DataView dvPreAssessmentResponseCommentary = new DataView(dsPreAssessmentResponse.Tables["CommentaryDetail"]);
            DataView dvPreAssessmentSTBResponseCommentary = new DataView(dsPreAssessmentSTBResponse.Tables["CommentaryDetail"]);
            DataRow drSubmitResponse = null;

            // An id can be added more than once when the same request appears in several response
            // sets, for example as both a claim response and an error.
            List<Guid> RequestList = new List<Guid>();

            // Update Results for submitted claims
            for (int i = 0; i < dsSubmitResponse.Tables["ClaimResponse"].Rows.Count; i++)
            {
                drSubmitResponse = dsSubmitResponse.Tables["ClaimResponse"].Rows[i];
                // The filter compares RequestID as quoted text. A response row with id X selects
                // the claim message, its item results and its commentary rows for X.
                dvClaimMessages.RowFilter = "RequestID = '" + drSubmitResponse["RequestID"].ToString() + "'";
                dvSubmitResponse.RowFilter = "RequestID = '" + drSubmitResponse["RequestID"].ToString() + "'";
                dvSubmitResponseCommentary.RowFilter = "RequestID = '" + drSubmitResponse["RequestID"].ToString() + "'";
                // Only dvClaimMessages[0] is updated, so any further claim rows with the same
                // RequestID are left as they are.
                if (dvClaimMessages.Count > 0)
                {
                    //Check if not already handled
                    //This happens if someone has clicked button 2x.
                    if (Functions.NotDBNullInt(dvClaimMessages[0]["FKResponse"]) != (int)OPUS.Main.FKResponseResultType.Ok)
                    {
                        dvClaimMessages[0]["ClaimID"] = drSubmitResponse["ClaimID"];
                        dvClaimMessages[0]["FKResponse"] = GetFKResponseResultType_V8(drSubmitResponse["ClaimStatus"].ToString());
                        dvClaimMessages[0]["FKResponseDate"] = drSubmitResponse["ReceivedTime"];
                        // The error message is cleared so that text from an earlier error response
                        // does not remain on a claim that has now been answered.
                        dvClaimMessages[0]["FKResponseMessage"] = "";
                        // ClaimAmountResult is overwritten only when the response carries an
                        // amount; otherwise the previous value is kept.
                        if (drSubmitResponse["ClaimAmount"] != DBNull.Value) dvClaimMessages[0]["ClaimAmountResult"] = drSubmitResponse["ClaimAmount"];
                        // The filter first selects all treatments of the claim so that every one
                        // can be reset before the item results are applied.
                        dvClaimMessageTreatmentsMessages.RowFilter = "SEClaimMessage_ID = " + dvClaimMessages[0]["SEClaimMessageID"].ToString();
                        dvClaimMessages[0]["Submitted"] = 1;
                        if (dvClaimMessages[0]["SubmittedDate"] == DBNull.Value) dvClaimMessages[0]["SubmittedDate"] = drSubmitResponse["ReceivedTime"];

                        // Set empty result in treatments
                        for (int j = 0; j < dvClaimMessageTreatmentsMessages.Count; j++)
                        {
                            // Every treatment starts at "A" with an empty comment. Treatments
                            // without an item result in the response keep these defaults.
                            dvClaimMessageTreatmentsMessages[j]["SubmitResult"] = "A";
                            dvClaimMessageTreatmentsMessages[j]["SubmitResultComment"] = "";
                        }

                        // Set values in treatments
                        for (int j = 0; j < dvSubmitResponse.Count; j++)
                        {
                            // The filter narrows to the single treatment whose ItemID matches the
                            // result row. ItemID is unquoted, so it is compared as a number.
                            dvClaimMessageTreatmentsMessages.RowFilter = "SEClaimMessage_ID = " + dvClaimMessages[0]["SeClaimMessageID"].ToString() + " and ItemID = " + dvSubmitResponse[j]["ItemID"];
                            if (dvClaimMessageTreatmentsMessages.Count > 0)
                            {
                                dvClaimMessageTreatmentsMessages[0]["SubmitResult"] = dvSubmitResponse[j]["ItemStatus"];
                                //The comment to the result of the reimbursement for the treatment. E.g. a text R (for the status Rejected) / RejectReason code / message.
                                dvClaimMessageTreatmentsMessages[0]["SubmitResultComment"] += Functions.NotDBNullString(dvSubmitResponse[j]["ReimbursementComment"]);
                            }
                        }
                    }
                    // Set values in Claim
                    if (dvSubmitResponseCommentary.Count > 0)
                    {
                        for (int j = 0; j < dvSubmitResponseCommentary.Count; j++)
                        {
                            // Each commentary line is appended with a trailing newline. A DBNull
                            // starting value turns into an empty string in the concatenation, so
                            // the first append does not fail.
                            dvClaimMessages[0]["FKResponseCommentary"] += (dvSubmitResponseCommentary[j]["Commentary"] + System.Environment.NewLine);
                        }
                    }

                    // The id is collected even when the claim was already Ok, so a repeated run
                    // still records the response as handled.
                    RequestList.Add(new Guid(drSubmitResponse["RequestID"].ToString()));
                }
            }

            // Update Results for PreAssesments
            for (int i = 0; i < dsPreAssessmentResponse.Tables["PreAssessmentClaimResponse"].Rows.Count; i++)
            {
                drSubmitResponse = dsPreAssessmentResponse.Tables["PreAssessmentClaimResponse"].Rows[i];
                dvClaimMessages.RowFilter = "RequestID = '" + drSubmitResponse["RequestID"].ToString() + "'";
                dvPreAssessmentResponse.RowFilter = "RequestID = '" + drSubmitResponse["RequestID"].ToString() + "'";
                dvPreAssessmentResponseCommentary.RowFilter = "RequestID = '" + drSubmitResponse["RequestID"].ToString() + "'";

                if (dvClaimMessages.Count > 0)
                {
                    // Besides the Ok check, at least one item result must exist. Without item
                    // results the claim is left unchanged, but its request id is still collected
                    // below.
                    if (dvPreAssessmentResponse.Count > 0 && Functions.NotDBNullInt(dvClaimMessages[0]["FKResponse"]) != (int)OPUS.Main.FKResponseResultType.Ok)
                    {
                        // Unlike the submit pass, treatments are not reset to defaults here. Only
                        // the items named in the response are changed.
                        dvClaimMessageTreatmentsMessages.RowFilter = "SEClaimMessage_ID = " + dvClaimMessages[0]["SEClaimMessageID"].ToString();
                        dvClaimMessages[0]["ClaimID"] = drSubmitResponse["ClaimID"];
                        dvClaimMessages[0]["FKResponse"] = GetFKResponseResultType_V8(drSubmitResponse["ClaimStatus"].ToString());
                        dvClaimMessages[0]["FKResponseDate"] = drSubmitResponse["ReceivedTime"];
                        dvClaimMessages[0]["Submitted"] = 1;
                        if (dvClaimMessages[0]["SubmittedDate"] == DBNull.Value) dvClaimMessages[0]["SubmittedDate"] = drSubmitResponse["ReceivedTime"];

                        // Set values in treatments
                        for (int j = 0; j < dvPreAssessmentResponse.Count; j++)
                        {
                            dvClaimMessageTreatmentsMessages.RowFilter = "SEClaimMessage_ID = " + dvClaimMessages[0]["SeClaimMessageID"].ToString() + " and ItemID = " + dvPreAssessmentResponse[j]["ItemID"];

                            if (dvClaimMessageTreatmentsMessages.Count > 0)
                            {
                                dvClaimMessageTreatmentsMessages[0]["SubmitResult"] = dvPreAssessmentResponse[j]["ItemStatus"];
                                //The comment to the result of the reimbursement for the treatment. E.g. a text R (for the status Rejected) / RejectReason code / message.
                                dvClaimMessageTreatmentsMessages[0]["SubmitResultComment"] += Functions.NotDBNullString(dvPreAssessmentResponse[j]["ReimbursementComment"]);
                            }
                        }

                        // Set commentaries in Claim
                        if (dvPreAssessmentResponseCommentary.Count > 0)
                        {
                            for (int j = 0; j < dvPreAssessmentResponseCommentary.Count; j++)
                            {
                                dvClaimMessages[0]["FKResponseCommentary"] += (dvPreAssessmentResponseCommentary[j]["Commentary"] + System.Environment.NewLine);
                            }
                        }
                    }
                    RequestList.Add(new Guid(drSubmitResponse["RequestID"].ToString()));
                }
            }

            // Update Results for STB PreAssesments
            for (int i = 0; i < dsPreAssessmentSTBResponse.Tables["PreAssessmentSTBResponse"].Rows.Count; i++)
            {
                drSubmitResponse = dsPreAssessmentSTBResponse.Tables["PreAssessmentSTBResponse"].Rows[i];
                dvClaimMessages.RowFilter = "RequestID = '" + drSubmitResponse["RequestID"].ToString() + "'";
                dvPreAssessmentSTBResponseCommentary.RowFilter = "RequestID = '" + drSubmitResponse["RequestID"].ToString() + "'";

                if (dvClaimMessages.Count > 0)
                {
                    if (Functions.NotDBNullInt(dvClaimMessages[0]["FKResponse"]) != (int)OPUS.Main.FKResponseResultType.Ok)
                    {
                        // STB responses carry no item results. PatientSTBId stands in the ClaimID
                        // column, and PatientSTBStatus supplies the result code.
                        dvClaimMessages[0]["ClaimID"] = drSubmitResponse["PatientSTBId"];
                        dvClaimMessages[0]["FKResponse"] = GetFKResponseResultType_V8(drSubmitResponse["PatientSTBStatus"].ToString());
                        dvClaimMessages[0]["FKResponseDate"] = drSubmitResponse["ReceivedTime"];
                        dvClaimMessages[0]["Submitted"] = 1;
                        if (dvClaimMessages[0]["SubmittedDate"] == DBNull.Value) dvClaimMessages[0]["SubmittedDate"] = drSubmitResponse["ReceivedTime"];
                    }
                    // Set commentaries in Claim
                    if (dvPreAssessmentSTBResponseCommentary.Count > 0)
                    {
                        for (int j = 0; j < dvPreAssessmentSTBResponseCommentary.Count; j++)
                        {
                            dvClaimMessages[0]["FKResponseCommentary"] += (dvPreAssessmentSTBResponseCommentary[j]["Commentary"] + System.Environment.NewLine);
                        }
                    }
                    RequestList.Add(new Guid(drSubmitResponse["RequestID"].ToString()));
                }
            }

            DataRow drErrorResponse = null;
            for (int i = 0; i < dsErrorResponse.Tables["ErrorResponse"].Rows.Count; i++)
            {
                // Error responses are matched on the same RequestID as claims, so an error for a
                // submitted claim overrides its non-Ok status.
                drErrorResponse = dsErrorResponse.Tables["ErrorResponse"].Rows[i];
                dvClaimMessages.RowFilter = "RequestID = '" + drErrorResponse["RequestID"].ToString() + "'";
                if (dvClaimMessages.Count > 0)
                {
                    dvClaimMessageTreatmentsMessages.RowFilter = "SeClaimMessage_ID = " + dvClaimMessages[0]["SeClaimMessageID"].ToString();
                    if (Functions.NotDBNullInt(dvClaimMessages[0]["FKResponse"]) != (int)OPUS.Main.FKResponseResultType.Ok)
                    {
                        dvClaimMessages[0]["FkResponseMessage"] = drErrorResponse["ErrorText"];
                        dvClaimMessages[0]["FKResponse"] = OPUS.Main.FKResponseResultType.NotOk; 
                        dvClaimMessages[0]["FKResponseDate"] = drErrorResponse["ReceivedTime"];
                        // Code "002" returns the claim to unsubmitted, with SubmittedDate cleared
                        // and the status TechnicalError, so that it can be resent. Code "004"
                        // replaces NotOk with FKInternalError. Any other code keeps NotOk.
                        if (Functions.NotDBNullString(drErrorResponse["ErrorCode"]) == "002")
                        {
                            //Resend 
                            dvClaimMessages[0]["Submitted"] = 0;
                            dvClaimMessages[0]["SubmittedDate"] = DBNull.Value;
                            dvClaimMessages[0]["FKResponseDate"] = drErrorResponse["ReceivedTime"];
                            dvClaimMessages[0]["FKResponse"] = OPUS.Main.FKResponseResultType.TechnicalError; //Technical error for correct status handling at recipient
                        }
                        if (Functions.NotDBNullString(drErrorResponse["ErrorCode"]) == "004")
                        {
                            dvClaimMessages[0]["FKResponse"] = OPUS.Main.FKResponseResultType.FKInternalError;
                        }
                        // Every treatment of the claim is marked "D" and takes the error text as
                        // its comment.
                        for (int j = 0; j < dvClaimMessageTreatmentsMessages.Count; j++)
                        {
                            dvClaimMessageTreatmentsMessages[j]["SubmitResult"] = "D";
                            dvClaimMessageTreatmentsMessages[j]["SubmitResultComment"] = drErrorResponse["ErrorText"];
                        } 
                    }
                    RequestList.Add(new Guid(drErrorResponse["RequestID"].ToString()));
                }
            }

            DataRow drAttachmentResponse = null;
            for (int i = 0; i < dsAttachmentResponse.Tables["AttachmentResponse"].Rows.Count; i++)
            {
                // For attachment responses, a claim that is not Ok becomes NotOk and all its
                // treatments are marked "D". The file-item registration below runs even when the
                // claim was already Ok.
                drAttachmentResponse = dsAttachmentResponse.Tables["AttachmentResponse"].Rows[i];
                dvClaimMessages.RowFilter = "RequestID = '" + drAttachmentResponse["RequestID"].ToString() + "'";
                if (dvClaimMessages.Count > 0)
                {
                    dvClaimMessageTreatmentsMessages.RowFilter = "SeClaimMessage_ID = " + dvClaimMessages[0]["SeClaimMessageID"].ToString();
                    if (Functions.NotDBNullInt(dvClaimMessages[0]["FKResponse"]) != (int)OPUS.Main.FKResponseResultType.Ok)
                    {
                        dvClaimMessages[0]["FKResponse"] = OPUS.Main.FKResponseResultType.NotOk;
                        dvClaimMessages[0]["FKResponseDate"] = drAttachmentResponse["ReceivedTime"];
                        for (int j = 0; j < dvClaimMessageTreatmentsMessages.Count; j++)
                        {
                            dvClaimMessageTreatmentsMessages[j]["SubmitResult"] = "D";
                            dvClaimMessageTreatmentsMessages[j]["SubmitResultComment"] = "Error in ProcessClaim";
                        }
                    }
                    Guid reqID = new Guid(drAttachmentResponse["RequestID"].ToString());

                    // The registration uses its own connection and transaction, which are
                    // committed at once. A later failure in the final save does not undo it.
                    connection = new SqlConnection(LoginInfo.ConnectionString);
                    connection.Open();
                    transAction = connection.BeginTransaction();
                    FileController fileController = new FileController();
                    fileController.SetTransactionContext(transAction);
                    // int.Parse throws if the matched row's SeClaimMessageID is not integer text.
                    fileController.RegisterFKFileItemResponse(reqID, int.Parse(dvClaimMessages[0]["SeClaimMessageID"].ToString()), 2, 1000);
                    transAction.Commit();
                    connection.Close();
                    // The field is cleared so that the catch below never calls Rollback on this
                    // already committed transaction.
                    transAction = null;

                    RequestList.Add(reqID);
                }
            }

            try
            {
                // Both branches save the handled request ids, but only the first also writes the
                // edited claim rows. An empty RequestList is still passed through.
                if (dsClaimMessages.HasChanges())
                {
                    connection = new SqlConnection(LoginInfo.ConnectionString);
                    connection.Open();
                    transAction = connection.BeginTransaction();

                    // Connection and transaction are passed by ref, so
                    // UpdateSeClaimMessageTable_V8 works inside this transaction.
                    // SaveHandledFKResponseMessages_V3 then continues in the same one, so claim
                    // updates and handled flags commit or roll back together.
                    UpdateSeClaimMessageTable_V8(ref connection, ref transAction, ref dsClaimMessages);

                    tm.SaveHandledFKResponseMessages_V3(ref connection, ref transAction, RequestList);
                    transAction.Commit();
                }
                else
                {
                    connection = new SqlConnection(LoginInfo.ConnectionString);
                    connection.Open();
                    transAction = connection.BeginTransaction();
                    tm.SaveHandledFKResponseMessages_V3(ref connection, ref transAction, RequestList);
                    transAction.Commit();
                }
                return dsClaimMessages;
            }
            catch (Exception ex)
            {
                // transAction is null when the failure came before BeginTransaction, so rollback
                // is attempted only once a transaction has been opened.
                if (transAction != null)
                {
                    transAction.Rollback();
                }
                // The same exception object is rethrown to the caller after the rollback.
                throw ex;

            }
            finally
            {
                // Closes whichever connection was opened last, on both success and failure. The
                // attachment connections were already closed right after their commit.
                if (connection != null)
                {
                    connection.Close();
                }
            }
        }
	}
}
