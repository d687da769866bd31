/*
 * Turns stored response messages for a business into DataSets that callers can bind or process.
 * Each fetch method follows the same path. A TandenFetcher given this facade's LoginInfo returns
 * rows of a "SeFKResponseMessage" table. The XMLMessage bytes of each row are deserialized with a
 * BinaryFormatter bound by BusinessLogicSerializationBinder and unwrapped by
 * GetMessageResponseType_V6. The resulting Item is then handed to an Add helper that appends a
 * parent row and its child rows, all linked by RequestID. A reset method clears treated flags
 * through a TandenModifier, and two GetOpusException_V6 overloads copy SOAP fault details or an
 * ErrorResponseType into an OpusException's ErrorTable.
 */
using System;
using System.Data;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using System.Web.Services.Protocols;
using System.Xml;
using System.Xml.Serialization;
using OPUS.DataAccess.Dental.TandenV6;
using OPUS.General;
using OPUS.Main;
using OPUS.BusinessLogic.Helpers;

namespace OPUS.DataAccess.Dental
{
   public partial class TandenFacade : Base
    {
       #region GetPreAssessmentClaimResponse_V6 ( + overload )
       /// <summary>
       /// Gets the Pre Assessment claim response outbox messages and transforms the response xml
       /// into a dataset with one row per claim response message.
       /// </summary>
       /// <param name="businessID"></param>
       /// <param name="requestID"></param>
       /// <returns></returns>
       public DataSet GetPreAssessmentClaimResponse_V6(int businessID, Guid requestID)
       {
           // A fresh fetcher is made for each call, and LoginInfo is copied onto it before any
           // fetch is issued.
           TandenFetcher tandenFetcher = new TandenFetcher();
           MemoryStream ms = null;
           Object deserializedResp = null;

           // These holders are declared outside the loop and reused for every message; the typed
           // ones are cleared at the end of each pass.
           GetMessageResponseType message = null;

           PreAssessmentClaimResponse3Type paClaimResponse3 = null;
           PreAssessmentClaimResponse4Type paClaimResponse4 = null;
           

           tandenFetcher.LoginInfo = this.LoginInfo;

           // Reads the unhandled PreAssessment messages for businessID, passing requestID through;
           // the loop below expects the result to carry a "SeFKResponseMessage" table with an
           // XMLMessage column.
           DataSet dsMessages = tandenFetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.PreAssessment, requestID);
           // The result schema is built before any message is read, so a business with no messages
           // still gets all three tables with their columns and zero rows.
           DataSet returnDataSet = new DataSet();
           returnDataSet.Tables.Add(new DataTable("PreAssessmentClaimResponse"));
           returnDataSet.Tables.Add(new DataTable("ItemResult"));

           // RequestID appears in every table of this set and is the only column that ties
           // ItemResult and CommentaryDetail rows back to their claim response row.
           returnDataSet.Tables["PreAssessmentClaimResponse"].Columns.Add("RequestID", typeof(Guid));
           returnDataSet.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimID", typeof(String));
           // ClaimAmount is a decimal column, so whatever the helper stores there must convert to
           // decimal or the assignment throws.
           returnDataSet.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimAmount", typeof(decimal));
           returnDataSet.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimStatus", typeof(String));
           returnDataSet.Tables["PreAssessmentClaimResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

           returnDataSet.Tables["ItemResult"].Columns.Add("RequestID", typeof(Guid));
           returnDataSet.Tables["ItemResult"].Columns.Add("ItemID", typeof(int));
           returnDataSet.Tables["ItemResult"].Columns.Add("ItemStatus", typeof(string));
           returnDataSet.Tables["ItemResult"].Columns.Add("ReimbursementComment", typeof(string));
           // Diagnosis, Treatment, Tooth, Position and ObsoleteClaimId are int columns, so
           // non-numeric values from a response cannot be stored in them.
           returnDataSet.Tables["ItemResult"].Columns.Add("Diagnosis", typeof(int));
           returnDataSet.Tables["ItemResult"].Columns.Add("Treatment", typeof(int));
           returnDataSet.Tables["ItemResult"].Columns.Add("Tooth", typeof(int));
           returnDataSet.Tables["ItemResult"].Columns.Add("Position", typeof(int));
           returnDataSet.Tables["ItemResult"].Columns.Add("ObsoleteClaimId", typeof(int));

           // CommentaryDetail is added last, so the table order is claim response, items,
           // commentary; code that reads Tables by index depends on that order.
           returnDataSet.Tables.Add(new DataTable("CommentaryDetail"));

           returnDataSet.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(Guid));
           returnDataSet.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
           returnDataSet.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
           returnDataSet.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(string));

           // One pass per stored message; if the fetch result has no "SeFKResponseMessage" table,
           // the indexer returns null and reading Rows throws before any row is built.
           for (int i = 0; i < dsMessages.Tables["SeFKResponseMessage"].Rows.Count; i++)
           {
               returnDataSet.Tables["PreAssessmentClaimResponse"].NewRow();

               XmlSerializer xs;
               BinaryFormatter binaryFormatter;

               xs = new XmlSerializer(typeof(GetMessageResponseType));
               

               // A new formatter is made for each message; its Binder decides which types the type
               // names in the stream resolve to during Deserialize.
               binaryFormatter = new BinaryFormatter();
               binaryFormatter.Binder = new BusinessLogicSerializationBinder();

               // XMLMessage holds a byte array despite its name; a DBNull value here makes the
               // cast throw InvalidCastException.
               ms = new MemoryStream((byte[])dsMessages.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
               // Deserialize yields an untyped object graph, so the result is kept as Object and
               // only typed after unwrapping.
               deserializedResp = binaryFormatter.Deserialize(ms);

               // The unwrapped GetMessageResponseType carries the concrete response in Item; the
               // checks below pick the helper overload from it.
               message = (GetMessageResponseType_V6(deserializedResp));

               // GetType() is compared exactly, so only these two types match and a subclass would
               // not. A message whose Item is PreAssessmentClaimResponse4Type falls to the second
               // branch. A null message, a null Item or any other type adds no rows and is passed
               // over without error.
               if (message != null && message.Item !=null && message.Item.GetType() == typeof(PreAssessmentClaimResponse3Type))
               {
                   paClaimResponse3 = (PreAssessmentClaimResponse3Type)message.Item;
                   // The source message row is passed with the typed response so the helper can
                   // take message-level values from it; the DataSet is passed by ref.
                   AddPAClaimResponseRow_V6(ref returnDataSet, paClaimResponse3, dsMessages.Tables["SeFKResponseMessage"].Rows[i]); 
                   ms.Close();
               }
               else if (message != null && message.Item != null && message.Item.GetType() == typeof(PreAssessmentClaimResponse4Type))
               {
                   paClaimResponse4 = (PreAssessmentClaimResponse4Type)message.Item;
                   AddPAClaimResponseRow_V6(ref returnDataSet, paClaimResponse4, dsMessages.Tables["SeFKResponseMessage"].Rows[i]);
                   ms.Close();
               }

               // Clearing both references keeps a response from one message from lingering into
               // the next pass.
               paClaimResponse3 = null;
               paClaimResponse4 = null;
             
           }
           // Holds rows only for messages of the two recognised response types; this method itself
           // writes nothing back to the stored messages.
           return returnDataSet;
       }
       #endregion

       #region GetPreAssessmentSTBResponse_V6 + overloads
       /// <summary>
       /// Delegates with Guid.Empty as the request filter; how an empty Guid is treated is left to
       /// the fetcher.
       /// </summary>
       public DataSet GetPreAssessmentSTBResponse_V6(int businessID)
       {
           return GetPreAssessmentSTBResponse_V6(businessID, Guid.Empty);
       }

       /// <summary>
       /// Same flow as the claim response fetch, but for PreAssessmentSTB messages and a single
       /// response type with no type check.
       /// </summary>
       public DataSet GetPreAssessmentSTBResponse_V6(int businessID, Guid requestID)
       {
           TandenFetcher tandenFetcher = new TandenFetcher();
           tandenFetcher.LoginInfo = this.LoginInfo;

           MemoryStream ms = null;
           Object deserializedResp = null;

           PreAssessmentSTBResponse3Type paSTBResponse3 = null;


           // Selects PreAssessmentSTB messages for the business, again passing requestID through
           // to the fetcher.
           DataSet dsMessages = tandenFetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.PreAssessmentSTB, requestID);
           DataSet returnDataSet = new DataSet();
           returnDataSet.Tables.Add(new DataTable("PreAssessmentSTBResponse"));
           returnDataSet.Tables.Add(new DataTable("ItemResult"));

           returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("RequestID", typeof(Guid));
           returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("ClaimID", typeof(String));
           // PatientSTBId is stored as decimal and PatientSTBStatus as text; these two columns
           // carry the STB result for the claim.
           returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("PatientSTBId", typeof(decimal));
           returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("PatientSTBStatus", typeof(String));
           // ValidFrom and ValidTo are DateTime columns, so the helper must supply DateTime values
           // or values that convert to them.
           returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("ValidFrom", typeof(DateTime));
           returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("ValidTo", typeof(DateTime));
           returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("ReceivedTime", typeof(DateTime));



           // CommentaryDetail uses the same four-column layout as in the claim response set, keyed
           // by RequestID.
           returnDataSet.Tables.Add(new DataTable("CommentaryDetail"));

           returnDataSet.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(Guid));
           returnDataSet.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
           returnDataSet.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
           returnDataSet.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(string));

           // One pass per stored STB message; every message is expected to decode to a
           // PreAssessmentSTBResponse3Type.
           for (int i = 0; i < dsMessages.Tables["SeFKResponseMessage"].Rows.Count; i++)
           {
               returnDataSet.Tables["PreAssessmentSTBResponse"].NewRow();

               XmlSerializer xs;
               BinaryFormatter binaryFormatter;

               xs = new XmlSerializer(typeof(GetMessageResponseType));
               binaryFormatter = new BinaryFormatter();
               binaryFormatter.Binder = new BusinessLogicSerializationBinder();

               ms = new MemoryStream((byte[])dsMessages.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
               deserializedResp = binaryFormatter.Deserialize(ms);


               // The cast is unconditional. A null result from GetMessageResponseType_V6 throws
               // NullReferenceException, and an Item of any other type throws
               // InvalidCastException. Either one aborts the whole call, and the rows already
               // built are lost with it.
               paSTBResponse3 = (PreAssessmentSTBResponse3Type)(GetMessageResponseType_V6(deserializedResp).Item);
               // Appends this message's rows; the message row is passed with the response so the
               // helper can read its columns.
               AddPASTBResponseRow_V6(ref returnDataSet, paSTBResponse3, dsMessages.Tables["SeFKResponseMessage"].Rows[i]);
               ms.Close();

               paSTBResponse3 = null;



           }
           return returnDataSet;
       }
       #endregion

       #region GetSubscriptionDentalCareNotificationResponse_V6
       /// <summary>
       /// Gets all unhandled messages of subscriptiondentalcare response type and creates a dataset.
       /// Each unhandled message may contain several claim responses.
       /// </summary>
       /// <param name="businessID"></param>
       /// <returns></returns>
       public DataSet GetSubscriptionDentalCareNotificationResponse_V6(int businessID)
       {
           TandenFetcher tandenFetcher = new TandenFetcher();
           tandenFetcher.LoginInfo = this.LoginInfo;

           MemoryStream ms = null;
           Object deserializedResp = null;

           // This fetcher overload takes no requestID, so every unhandled Subscription message for
           // the business is read.
           DataSet dsMessages = tandenFetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.Subscription);
           DataSet returnDataSet = new DataSet();
           // Only one response table is built here plus CommentaryDetail; there is no item table
           // for subscription responses.
           returnDataSet.Tables.Add(new DataTable("SubscriptionDentalCareNotificationResponse"));

           returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("RequestID", typeof(Guid));
           returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("ContractID", typeof(String));
           // AtbUsageTotal holds totalreimbursementamount from the response, and it is 0 when that
           // text is empty.
           returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("AtbUsageTotal", typeof(decimal));
           returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
           // RfrId is an int column filled by parsing the response's rfrid text, so a non-numeric
           // rfrid stops the whole call.
           returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("RfrId", typeof(int));
           returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("RfrStatus", typeof(String));

           returnDataSet.Tables.Add(new DataTable("CommentaryDetail"));

           returnDataSet.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(Guid));
           returnDataSet.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
           returnDataSet.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
           returnDataSet.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(string));

           // Each stored message yields at most one subscription row plus its commentary rows.
           for (int i = 0; i < dsMessages.Tables["SeFKResponseMessage"].Rows.Count; i++)
           {
               XmlSerializer xs;
               BinaryFormatter binaryFormatter;

               xs = new XmlSerializer(typeof(GetMessageResponseType));
               binaryFormatter = new BinaryFormatter();
               binaryFormatter.Binder = new BusinessLogicSerializationBinder();

               ms = new MemoryStream((byte[])dsMessages.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
               deserializedResp = binaryFormatter.Deserialize(ms);

               // The stream is closed straight after Deserialize, since only deserializedResp is
               // needed from here on.
               ms.Close();

               // The result is used without a null check, so a null return throws
               // NullReferenceException on the Item access below.
               GetMessageResponseType message = (GetMessageResponseType_V6(deserializedResp));

               // Only SubscriptionDentalCareNotificationResponse4Type adds rows; messages with any
               // other non-null Item type are passed over silently.
               if (message.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponse4Type))
               {
                   SubscriptionDentalCareNotificationResponse4Type subscriptionDentalCareResponse4 =
                       (SubscriptionDentalCareNotificationResponse4Type)message.Item;
                   // ReceivedTime comes from the stored message row, not from the response
                   // payload; a DBNull value makes the cast throw.
                   DateTime receivedTime = (DateTime)dsMessages.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                   AddSubscriptionDentalCareResponse4Type_V6(subscriptionDentalCareResponse4, returnDataSet, receivedTime);

               }
           }
           return returnDataSet;
       }
       /// <summary>
       /// Appends a SubscriptionDentalCareNotificationResponse row to a DataSet.
       /// </summary>
       /// <param name="subscriptionDentalCareResponse4"></param>
       /// <param name="returnDataSet"></param>
       /// <param name="receivedTime">The received time of the response message.</param>
       private static void AddSubscriptionDentalCareResponse4Type_V6(SubscriptionDentalCareNotificationResponse4Type subscriptionDentalCareResponse4, DataSet returnDataSet, DateTime receivedTime)
       {
           // Builds one parent row from the response and one CommentaryDetail row per commentary
           // entry. Every row gets a Guid parsed from requestid, so a requestid that is not in
           // Guid format throws FormatException before anything is added.
           DataRow row = returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].NewRow();
           //response-level
           row["RequestID"] = new Guid(subscriptionDentalCareResponse4.requestid);
           row["ContractID"] = subscriptionDentalCareResponse4.contractid;
           // An empty amount gives 0 rather than a parse error. A null amount is not equal to "",
           // so it reaches Decimal.Parse, which throws ArgumentNullException. Parsing follows the
           // current culture's number format, so "125" becomes 125.
           if (subscriptionDentalCareResponse4.totalreimbursementamount != "")
           {
               row["AtbUsageTotal"] = Decimal.Parse(subscriptionDentalCareResponse4.totalreimbursementamount);
           }
           else
           {
               // The int 0 is converted to decimal by the column on assignment.
               row["AtbUsageTotal"] = 0;
           }
           row["ReceivedTime"] = receivedTime;
           // Unlike the amount, rfrid has no empty guard; int.Parse throws FormatException on
           // empty or non-numeric text.
           row["RfrId"] = int.Parse(subscriptionDentalCareResponse4.rfrid);
           row["RfrStatus"] = subscriptionDentalCareResponse4.rfrstatus;

           // The parent row is added before any commentary rows, so it is in the table even if a
           // commentary row later fails.
           returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Rows.Add(row);

           //Commentary details
           for (int i = 0; subscriptionDentalCareResponse4.commentary != null && i < subscriptionDentalCareResponse4.commentary.Length; i++)
           {
               // The loop condition tests commentary for null on every pass, so a null array adds
               // no rows. Each commentary row repeats the parent's RequestID, so three entries
               // give three rows with the same Guid.
               row = returnDataSet.Tables["CommentaryDetail"].NewRow();
               row["RequestID"] = new Guid(subscriptionDentalCareResponse4.requestid);
               // Id and Code go to int columns and Commentary to a string column; each entry's
               // values are copied unchanged.
               row["Id"] = subscriptionDentalCareResponse4.commentary[i].id;
               row["Code"] = subscriptionDentalCareResponse4.commentary[i].code;
               row["Commentary"] = subscriptionDentalCareResponse4.commentary[i].commentary;

               returnDataSet.Tables["CommentaryDetail"].Rows.Add(row);
           }
       }
        #endregion

       #region GetPaymentSpecificationResponse_V6
       /// <summary>
       /// Gets the Payment specification message response outbox messages and transforms the response xml
       /// into a dataset with one row per payment response message.
       /// </summary>
       /// <param name="businessID"></param>
       /// <returns></returns>
       public DataSet GetPaymentSpecificationResponse_V6(int businessID)
       {
           TandenFetcher tandenFetcher = new TandenFetcher();
           tandenFetcher.LoginInfo = this.LoginInfo;

           MemoryStream ms = null;
           Object deserializedResp = null;

           PaymentSpecificationResponse2Type paymentSpecificationResponse = null;


           // Reads every unhandled Payment message for the business; this fetcher overload has no
           // request filter.
           DataSet dsMessages = tandenFetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.Payment);
           DataSet returnDataSet = new DataSet();
           // ReimbursedClaim rows link to their payment through both RequestID and
           // SeFKResponseMessageID.
           returnDataSet.Tables.Add(new DataTable("PaymentSpecificationResponse"));
           returnDataSet.Tables.Add(new DataTable("ReimbursedClaim"));

           returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("RequestID", typeof(Guid));
           returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("ClinicID", typeof(String));
           returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("PaymentID", typeof(String));
           returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("TotalAmount", typeof(decimal));
           returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("IssueDate", typeof(DateTime));
           returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
           // These two columns carry the stored message's own GUID and ID, which are separate from
           // the RequestID inside the payload; the ID has the same role as the
           // SeFKResponseMessageID argument of GetPaymentSpecificationByID_V6.
           returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageRequestID", typeof(Guid));
           returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageID", typeof(int));

           returnDataSet.Tables["ReimbursedClaim"].Columns.Add("RequestID", typeof(Guid));
           returnDataSet.Tables["ReimbursedClaim"].Columns.Add("SeFKResponseMessageID", typeof(int));
           returnDataSet.Tables["ReimbursedClaim"].Columns.Add("ClaimID", typeof(string));
           // Payment_ID repeats the parent's paymentid on every claim row, so claims can be
           // grouped by payment without a join.
           returnDataSet.Tables["ReimbursedClaim"].Columns.Add("Payment_ID", typeof(string));
           returnDataSet.Tables["ReimbursedClaim"].Columns.Add("ClaimAmount", typeof(decimal));
           returnDataSet.Tables["ReimbursedClaim"].Columns.Add("PatientIdentity", typeof(string));
           returnDataSet.Tables["ReimbursedClaim"].Columns.Add("OriginalClaimID", typeof(string));

           // One payment specification per stored message; each one is expected to decode to
           // PaymentSpecificationResponse2Type.
           for (int i = 0; i < dsMessages.Tables["SeFKResponseMessage"].Rows.Count; i++)
           {
               XmlSerializer xs;
               BinaryFormatter binaryFormatter;

               xs = new XmlSerializer(typeof(GetMessageResponseType));
               binaryFormatter = new BinaryFormatter();
               binaryFormatter.Binder = new BusinessLogicSerializationBinder();

               ms = new MemoryStream((byte[])dsMessages.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
               deserializedResp = binaryFormatter.Deserialize(ms);

               // The cast is unconditional: an Item of another type throws InvalidCastException
               // and ends the whole call.
               paymentSpecificationResponse = (PaymentSpecificationResponse2Type)(GetMessageResponseType_V6(deserializedResp).Item);

               // The full message row is passed so the helper can copy the message GUID, the
               // message ID and ReceivedTime.
               AddPaymentResponseRow_V6(ref returnDataSet, paymentSpecificationResponse, dsMessages.Tables["SeFKResponseMessage"].Rows[i]);
               ms.Close();

               paymentSpecificationResponse = null;
           }
           return returnDataSet;
       }



           /// <summary>
        /// Adds the response to the paymentresponse OuBoxMessage table
        /// </summary>
        /// <param name="ds"></param>
        /// <param name="response"></param>
        /// <param name="drResponse"></param>
       private void AddPaymentResponseRow_V6(ref DataSet ds, 
           PaymentSpecificationResponse2Type response, DataRow drResponse)
       {
           // Adds one PaymentSpecificationResponse row, then one ReimbursedClaim row per
           // reimbursed claim. Message-level columns come from drResponse, and payment-level
           // columns come from the response.
           DataRow newRow = ds.Tables["PaymentSpecificationResponse"].NewRow();
           DataRow newRowClaimRow = null;
           // Converting through ToString and back to Guid works whether the column holds a Guid or
           // its string form.
           newRow["SeFKResponseMessageRequestID"] = new Guid(drResponse["SeFKResponseMessageGUID"].ToString());
           // The message ID is copied as an object, and the int column converts it on assignment.
           newRow["SeFKResponseMessageID"] = drResponse["SeFKResponseMessageID"];
           newRow["RequestID"] = new Guid(response.requestid);
           newRow["ClinicID"] = response.clinicid;
           newRow["PaymentID"] = response.paymentid;
           newRow["TotalAmount"] = response.totalamount;
           newRow["IssueDate"] = response.issuedate;
           // ReceivedTime comes from the stored message row; a DBNull value there makes the cast
           // throw.
           newRow["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
           // The parent row is added before the claims, so it stays in the table even when a claim
           // row fails.
           ds.Tables["PaymentSpecificationResponse"].Rows.Add(newRow);

           // A payment with no reimbursedclaim array gets a parent row and no claim rows.
           if (response.reimbursedclaim != null)
           {
               for (int i = 0; i < response.reimbursedclaim.Length; i++)
               {
                   // Each claim row carries the message ID and the payload's paymentid and
                   // requestid, so it can be matched to its parent by any of them.
                   newRowClaimRow = ds.Tables["ReimbursedClaim"].NewRow();
                   newRowClaimRow["SeFKResponseMessageID"] = drResponse["SeFKResponseMessageID"];
                   newRowClaimRow["Payment_ID"] = response.paymentid;
                   newRowClaimRow["RequestID"] = new Guid(response.requestid);
                   newRowClaimRow["ClaimID"] = response.reimbursedclaim[i].claimid;
                   newRowClaimRow["ClaimAmount"] = response.reimbursedclaim[i].claimamount;
                   // When Item is null, PatientIdentity is left unset and stays DBNull in the row.
                   if (response.reimbursedclaim[i].Item != null)
                   {
                       newRowClaimRow["PatientIdentity"] = response.reimbursedclaim[i].Item;

                   }
                   // OriginalClaimID is written only when the claim has one; otherwise it also
                   // stays DBNull.
                   if (response.reimbursedclaim[i].originalclaimid != null)
                   {
                       newRowClaimRow["OriginalClaimID"] = response.reimbursedclaim[i].originalclaimid;
                   }
                   ds.Tables["ReimbursedClaim"].Rows.Add(newRowClaimRow);
               }
           }
       }
       #endregion

       #region GetPaymentSpecificationByID_V6 (+ overload)
       /// <summary>
       /// Loads one payment specification by request or by message ID and returns it in the same
       /// two-table layout as GetPaymentSpecificationResponse_V6.
       /// </summary>
       public DataSet GetPaymentSpecificationByID_V6(Guid requestID, int SeFKResponseMessageID)
       {
           TandenFetcher tandenFetcher = new TandenFetcher();
           tandenFetcher.LoginInfo = this.LoginInfo;

           MemoryStream ms = null;
           Object deserializedResp = null;

           PaymentSpecificationResponse2Type paymentSpecificationResponse = null;

           DataSet dsMessages = null;

           // requestID takes precedence. For example, (Guid.Empty, 42) looks up message 42, while
           // any non-empty requestID ignores SeFKResponseMessageID completely.
           if (requestID == Guid.Empty)
           {
               dsMessages = tandenFetcher.GetPaymentSpecificationByMessageID_V3(SeFKResponseMessageID);
           }
           else
           {
               dsMessages = tandenFetcher.GetPaymentSpecificationByRequestID_V3(requestID);
           }


           // The schema is identical to the unhandled-payment fetch, so both results can be
           // consumed by the same code.
           DataSet returnDataSet = new DataSet();
           returnDataSet.Tables.Add(new DataTable("PaymentSpecificationResponse"));
           returnDataSet.Tables.Add(new DataTable("ReimbursedClaim"));

           returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("RequestID", typeof(Guid));
           returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("ClinicID", typeof(String));
           returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("PaymentID", typeof(String));
           returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("TotalAmount", typeof(decimal));
           returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("IssueDate", typeof(DateTime));
           returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
           returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageRequestID", typeof(Guid));
           returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageID", typeof(int));

           returnDataSet.Tables["ReimbursedClaim"].Columns.Add("RequestID", typeof(Guid));
           returnDataSet.Tables["ReimbursedClaim"].Columns.Add("SeFKResponseMessageID", typeof(int));
           returnDataSet.Tables["ReimbursedClaim"].Columns.Add("ClaimID", typeof(string));
           returnDataSet.Tables["ReimbursedClaim"].Columns.Add("Payment_ID", typeof(string));
           returnDataSet.Tables["ReimbursedClaim"].Columns.Add("ClaimAmount", typeof(decimal));
           returnDataSet.Tables["ReimbursedClaim"].Columns.Add("PatientIdentity", typeof(string));
           returnDataSet.Tables["ReimbursedClaim"].Columns.Add("OriginalClaimID", typeof(string));

           // Loops over every row the lookup returned, even though a single specification is
           // usually expected.
           for (int i = 0; i < dsMessages.Tables["SeFKResponseMessage"].Rows.Count; i++)
           {
               returnDataSet.Tables["PaymentSpecificationResponse"].NewRow();
               XmlSerializer xs;
               BinaryFormatter binaryFormatter;

               xs = new XmlSerializer(typeof(GetMessageResponseType));
               binaryFormatter = new BinaryFormatter();
               binaryFormatter.Binder = new BusinessLogicSerializationBinder();

               ms = new MemoryStream((byte[])dsMessages.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
               deserializedResp = binaryFormatter.Deserialize(ms);

               //Cast the deserializedResp to GetMessageResponseType
               paymentSpecificationResponse = (PaymentSpecificationResponse2Type)(GetMessageResponseType_V6(deserializedResp).Item);

               // Reuses the same row builder as the unhandled-payment fetch, so the two results
               // match column for column.
               AddPaymentResponseRow_V6(ref returnDataSet, paymentSpecificationResponse, dsMessages.Tables["SeFKResponseMessage"].Rows[i]);
               ms.Close();

               paymentSpecificationResponse = null;
           }
           return returnDataSet;
       }
        #endregion

       #region ResetSeClaimMessageTreated_V6

       /// <summary>
       /// Clears treated flags for a payment message and its contract. It returns true when the
       /// claim-level or fallback reset was issued.
       /// </summary>
       public bool ResetSeClaimMessageTreated_V6(int seFKResponseID, int faktID)
       {
           // Both the fetcher and the modifier get this facade's LoginInfo before either is used.
           TandenFetcher tandenFetcher = new TandenFetcher();
           tandenFetcher.LoginInfo = this.LoginInfo;
           TandenModifier tandenModifier = new TandenModifier();
           tandenModifier.LoginInfo = this.LoginInfo;

           bool retVal = false;


           //Access the database and get the claimid:s (within the paymentspecification)
           DataSet ds = tandenFetcher.GetSeFKResponseMessageByID_V3(seFKResponseID);

           // The contract reset runs first and unconditionally, so it has already been issued even
           // if the later decoding or claim resets throw.
           tandenModifier.ResetSeDentalContractTreated_V3(faktID);

            // When the looked-up message has rows in "SeFkPatientActor", its first row is decoded
            // as a payment specification and each claim is reset; otherwise the reset falls back
            // to the faktID.
            if (ds.Tables["SeFkPatientActor"].Rows.Count > 0)
           {
               MemoryStream ms = null;
               Object deserializedResp = null;

               PaymentSpecificationResponse2Type paymentSpecificationResponse = null;
               XmlSerializer xs;
               BinaryFormatter binaryFormatter;

               xs = new XmlSerializer(typeof(GetMessageResponseType));
               binaryFormatter = new BinaryFormatter();
               binaryFormatter.Binder = new BusinessLogicSerializationBinder();

               // Only the first row is decoded; any further rows in "SeFkPatientActor" are
               // ignored.
               ms = new MemoryStream((byte[])ds.Tables["SeFkPatientActor"].Rows[0]["XMLMessage"]);
               deserializedResp = binaryFormatter.Deserialize(ms);

               //Cast the deserializedResp to GetMessageResponseType
               paymentSpecificationResponse = (PaymentSpecificationResponse2Type)(GetMessageResponseType_V6(deserializedResp).Item);

               // The result is false when the specification has no reimbursed claims, even though
               // the contract reset above has already been issued.
               retVal = ResetPaymentSpecRow_V6(paymentSpecificationResponse, ref tandenModifier);
               ms.Close();

               paymentSpecificationResponse = null;
           }
           else
           {
               // The fallback always reports success; no result from the modifier is checked.
               tandenModifier.ResetSeClaimMessageTreated_V3(faktID);
               retVal = true;
           }
           return retVal;
       }


        /// <summary>
        /// Gets the patient identity and sets the SeMessageOutBox row to handled = false
        /// </summary>
        /// <param name="response"></param>
        /// <param name="modifier"></param>
        private bool ResetPaymentSpecRow_V6(PaymentSpecificationResponse2Type response, ref TandenModifier modifier)
        {
            // Calls the modifier once per reimbursed claim, passing the claim's claimid. retVal
            // turns true as soon as one call has been made, so a null or empty claim array returns
            // false. The modifier is the caller's instance, passed by ref, with its LoginInfo
            // already set.
            bool retVal = false;
            if (response.reimbursedclaim != null)
            {
                for (int i = 0; i < response.reimbursedclaim.Length; i++)
                {
                    string careReceiverIdentity = "";

                    modifier.ResetSeClaimMessageTreated_V3(careReceiverIdentity, response.reimbursedclaim[i].claimid);
                    retVal = true;
                }
            }
            return retVal;
        }

        /// <summary>
        /// en responsetyp med noll och blanka element
        /// </summary>
        /// <param name="birthDate"></param>
        /// <param name="orgNo"></param>
        /// <returns></returns>
        #endregion

       #region GetEmptyPatientResponseType_V6
       public CheckPatientResponse6Type GetEmptyPatientResponseType_V6(DateTime birthDate, string orgNo)
       {
           // Builds a CheckPatientResponse6Type with no ATB or subscription, eligble set to false,
           // and birthdate set to DateTime.MinValue. Its high-cost details have a zero amount and
           // the same fixed date in all three date fields.
           HighCostDetails2Type hcd = new HighCostDetails2Type();
           CheckPatientResponse6Type cpr6 = new CheckPatientResponse6Type();

           hcd.amount = Decimal.Zero;
           hcd.lasttreatmentdate = new DateTime(1901, 1, 1);
           hcd.startdate = new DateTime(1901, 1, 1);
           hcd.enddate = new DateTime(1901, 1, 1);

           cpr6.atb = null;
           cpr6.birthdate = DateTime.MinValue;
           cpr6.eligble = false;
           cpr6.highcostdetails = hcd;
           // orgNo is the only argument copied into the response.
           cpr6.organizationnumber = orgNo;
           Guid id = new Guid();
           cpr6.requestid = id.ToString();
           cpr6.subscription = null;

           return cpr6;
       }
       #endregion

       #region GetErrorResponse_V6 (+ overload)
       /// <summary>
       /// Delegates with Guid.Empty as the request filter, which the fetcher interprets.
       /// </summary>
       public DataSet GetErrorResponse_V6(int businessID)
        {
            return GetErrorResponse_V6(businessID, Guid.Empty);
        }

		/// <summary>
		/// Gets the error response message outbox messages and transforms the response xml
		/// into a dataset with one row per error.
		/// </summary>
		/// <param name="businessID"></param>
		/// <returns></returns>
		public DataSet GetErrorResponse_V6(int businessID, Guid requestID)
        {
            // A fresh fetcher is made for each call and gets LoginInfo before the fetch.
            TandenFetcher tandenFetcher = new TandenFetcher();
            tandenFetcher.LoginInfo = this.LoginInfo;

            MemoryStream ms = null;
            Object deserializedResp = null;

            ErrorMessageType errorMsg = null;

            // Reads unhandled Error messages for the business, passing requestID through.
            DataSet dsMessages = tandenFetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.Error, requestID);
            DataSet returnDataSet = new DataSet();

            // The table is flat, with one row per error element rather than one per message.
            returnDataSet.Tables.Add(new DataTable("ErrorResponse"));
            DataRow newRow = null;

            returnDataSet.Tables["ErrorResponse"].Columns.Add("RequestID", typeof(Guid));
            returnDataSet.Tables["ErrorResponse"].Columns.Add("ErrorCode", typeof(String));
            returnDataSet.Tables["ErrorResponse"].Columns.Add("ErrorText", typeof(String));
            returnDataSet.Tables["ErrorResponse"].Columns.Add("ErrorDetails", typeof(String));
            returnDataSet.Tables["ErrorResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

            // newRow is reset each pass; rows are only created inside the inner loop.
            for (int i = 0; i < dsMessages.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                newRow = null;

                XmlSerializer xs;
                BinaryFormatter binaryFormatter;

                xs = new XmlSerializer(typeof(GetMessageResponseType));
                binaryFormatter = new BinaryFormatter();
                binaryFormatter.Binder = new BusinessLogicSerializationBinder();

                ms = new MemoryStream((byte[])dsMessages.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                deserializedResp = binaryFormatter.Deserialize(ms);

                // The cast is unconditional, so a message whose Item is not an ErrorMessageType
                // throws and ends the call.
                errorMsg = (ErrorMessageType)(GetMessageResponseType_V6(deserializedResp).Item);
                ms.Close();

                // A message with a null error array adds no rows. One with three errors adds three
                // rows that share the same RequestID and ReceivedTime.
                if (errorMsg.error != null)
                {
                    //För varje felmeddelande..
                    for (int j = 0; j < errorMsg.error.Length; j++)
                    {
                        newRow = returnDataSet.Tables["ErrorResponse"].NewRow();
                        newRow["RequestID"] = new Guid(errorMsg.requestid);
                        newRow["ErrorCode"] = errorMsg.error[j].errorcode;
                        // "Errortext" reaches the ErrorText column because DataTable column lookup
                        // falls back to a case-insensitive match when there is no exact name.
                        newRow["Errortext"] = errorMsg.error[j].errortext;
                        newRow["ErrorDetails"] = errorMsg.error[j].errordetails;
                        // ReceivedTime comes from the stored message row, so every error from one
                        // message gets the same time.
                        newRow["ReceivedTime"] = (DateTime)dsMessages.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                        returnDataSet.Tables["ErrorResponse"].Rows.Add(newRow);
                    }
                }
            }
            return returnDataSet;
        }
		#endregion

       #region GetOpusException_V6 (+ overload)
        /// <summary>
        /// Creates an OpusException from a SOAP fault, with one error row per error element
        /// in the FK.TV.ErrorResponse detail.
        /// </summary>
        /// <param name="errorResponse"></param>
        /// <param name="createErrorMessage"></param>
        /// <returns></returns>
        public OpusException GetOpusException_V6(SoapException errorResponse, bool createErrorMessage)
        {
            // The exception message is the fault text, a newline, then the detail's inner text, or
            // nothing when there is no detail. The type and subtype mark the exception as coming
            // from a web service fault.
            OpusException oe = new OpusException(errorResponse.Message + "\n" + (errorResponse.Detail != null ? errorResponse.Detail.InnerText : ""), errorResponse);
            oe.ExceptionType = OpusExceptionType.WebService;
            oe.ExceptionSubType = OpusExceptionSubType.FKTVR2008;

            DataRow newRow = null;
            XmlNode detailNode = null;

            // Only the direct children of Detail are scanned, and the loop does not stop at a
            // match, so if two children are named "FK.TV.ErrorResponse" the last one is used.
            for (int j = 0; errorResponse.Detail != null && j < errorResponse.Detail.ChildNodes.Count; j++)
            {
                if (errorResponse.Detail.ChildNodes[j].Name == "FK.TV.ErrorResponse")
                {
                    detailNode = errorResponse.Detail.ChildNodes[j];
                }
            }

            // Without that node, no rows are added and the exception carries only its message.
            if (detailNode != null)
            {
                for (int i = 0; i < detailNode.ChildNodes.Count; i++)
                {
                    // Only children named "error" produce a row; other children of the node are
                    // skipped.
                    if (detailNode.ChildNodes[i].Name == "error")
                    {
                        newRow = oe.ErrorTable.NewRow();

                        // Each child element's value is taken from its FirstChild, which is its
                        // first child node such as a text node. An element with no children leaves
                        // its column unset. For example, an error with error-code "12" and an
                        // empty error-text gives ErrorCode "12" and no ErrorText.
                        for (int j = 0; j < detailNode.ChildNodes[i].ChildNodes.Count; j++)
                        {
                            if (detailNode.ChildNodes[i].ChildNodes[j].Name == "error-code" && detailNode.ChildNodes[i].ChildNodes[j].FirstChild != null)
                            {
                                newRow["ErrorCode"] = detailNode.ChildNodes[i].ChildNodes[j].FirstChild.Value;
                            }
                            if (detailNode.ChildNodes[i].ChildNodes[j].Name == "error-text" && detailNode.ChildNodes[i].ChildNodes[j].FirstChild != null)
                            {
                                newRow["ErrorText"] = detailNode.ChildNodes[i].ChildNodes[j].FirstChild.Value;
                            }
                            if (detailNode.ChildNodes[i].ChildNodes[j].Name == "error-details" && detailNode.ChildNodes[i].ChildNodes[j].FirstChild != null)
                            {
                                // The error-details element is written to the ErrorDetail column
                                // of ErrorTable.
                                newRow["ErrorDetail"] = detailNode.ChildNodes[i].ChildNodes[j].FirstChild.Value;
                            }
                            

                        }
                        // The row is added even when none of the three elements were found, so
                        // each "error" element always yields one row.
                        oe.ErrorTable.Rows.Add(newRow);
                    }
                }
            }
            return oe;
        }

       public OpusException GetOpusException_V6(ErrorResponseType errorResponse, bool createErrorMessage)
       {
           // With a null error array, this empty-message exception is returned unchanged and has
           // no rows.
           OpusException oe = new OpusException("");
           DataRow newRow = null;
           string message = "";

           if (errorResponse.error != null)
           {
               // The message text is built only when createErrorMessage is true. Each errortext is
               // followed by a newline, so errors "A" and "B" give "A\nB\n".
               if (createErrorMessage)
               {
                   for (int i = 0; i < errorResponse.error.Length; i++)
                   {
                       message += errorResponse.error[i].errortext + "\n";
                   }
               }

               // The new exception replaces the empty one, so the rows below go into its
               // ErrorTable, and its message is empty when createErrorMessage is false.
               oe = new OpusException(message);

               // Error rows are added whether or not the message text was built, one row per error
               // entry.
               for (int i = 0; i < errorResponse.error.Length; i++)
               {
                   newRow = oe.ErrorTable.NewRow();
                   newRow["ErrorCode"] = errorResponse.error[i].errorcode;
                   newRow["Errortext"] = errorResponse.error[i].errortext;
                   newRow["ErrorDetail"] = errorResponse.error[i].errordetails;
                   oe.ErrorTable.Rows.Add(newRow);

               }
           }

           // The caller receives either the empty-message exception or the rebuilt one with its
           // filled ErrorTable.
           return oe;
       }
       #endregion

    }
}
