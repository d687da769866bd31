/*
 * Reads stored agency replies for a business and matches them by RequestID against pending claim
 * messages or dental care contract messages. It writes each outcome into the matching rows and
 * saves it. Thin wrappers hand each read to a TandenFetcher that carries this facade's LoginInfo,
 * and they turn any exception into null, or 0 for the count. The two Process methods first load
 * all replies and target rows into DataSets and edit the targets through DataViews. Only then do
 * they open one connection and one transaction, which save the edited rows together with the list
 * of reply ids to mark as handled.
 */
using System.Data;
using System.Data.SqlClient;
using OPUS.Main;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Helpers;
using OPUS.General;
using System;
using System.Collections.Generic;
using System.IO;
using System.Xml.Serialization;
using OPUS.DataAccess.Dental.TandenV8;

namespace OPUS.DataAccess.Dental
{

    public partial class TandenFacade : Base
    {
        #region V8

        /// <summary>
        /// Builds one ContractResponse row from a version 5 subscription notification, plus one
        /// CommentaryDetails row per commentary entry, all keyed by the same request Guid. new Guid
        /// throws FormatException on a malformed requestid, and long.Parse throws on a null or
        /// non-numeric contractid, so one bad reply stops the caller. totalreimbursementamount and
        /// rfrid are parsed only when not null; an empty string still reaches the parser and
        /// throws. decimal.Parse uses the current thread culture.
        /// </summary>
        private void AddDentalCareContractResponseV5_V8(SubscriptionDentalCareNotificationResponse5Type contractResponseV5, DataSet returnDataSet, DateTime receivedTime)
        {
            DataRow tempRow = returnDataSet.Tables["ContractResponse"].NewRow();
            tempRow["RequestID"] = new Guid(contractResponseV5.requestid);
            tempRow["ContractID"] = long.Parse(contractResponseV5.contractid);
            if (contractResponseV5.totalreimbursementamount != null)
            {
                tempRow["AtbUsageTotal"] = decimal.Parse(contractResponseV5.totalreimbursementamount);
            }
            tempRow["ReceivedTime"] = receivedTime;

            if (contractResponseV5.rfrid != null)
            {
                tempRow["RfrID"] = long.Parse(contractResponseV5.rfrid);
            }

            // Only M, A and D are mapped. Any other rfrstatus value leaves RfrStatus at the new
            // row's default value.
            switch (contractResponseV5.rfrstatus)
            {
                case RfrStatus.M:
                    tempRow["RfrStatus"] = FKRfrStatus.ManualHandling;
                    break;
                case RfrStatus.A:
                    tempRow["RfrStatus"] = FKRfrStatus.Approved;
                    break;
                case RfrStatus.D:
                    tempRow["RfrStatus"] = FKRfrStatus.Declined;
                    break;
            }

            // The contract row is added before the commentary loop reuses tempRow, so reassigning
            // the variable afterwards does not touch the row already in the table.
            returnDataSet.Tables["ContractResponse"].Rows.Add(tempRow);

            if (contractResponseV5.commentary != null)
            {
                // add commentary details
                for (int i = 0; i < contractResponseV5.commentary.Length; i++)
                {
                    // The plural table name CommentaryDetails is the one
                    // ProcessDentalCareContractResponses_V8 filters on. The claim side uses
                    // CommentaryDetail instead.
                    tempRow = returnDataSet.Tables["CommentaryDetails"].NewRow();
                    tempRow["RequestID"] = new Guid(contractResponseV5.requestid);
                    tempRow["Id"] = contractResponseV5.commentary[i].id;
                    tempRow["Code"] = contractResponseV5.commentary[i].code;
                    tempRow["Commentary"] = contractResponseV5.commentary[i].commentary;
                    returnDataSet.Tables["CommentaryDetails"].Rows.Add(tempRow);
                }
            }

        }


        /// <summary>
        /// Each wrapper below follows one pattern. A new TandenFetcher gets this facade's
        /// LoginInfo, so it reads the same database, and the call is forwarded. Any exception is
        /// swallowed and null is returned, so the exception detail never reaches the caller, which
        /// sees only the null.
        /// </summary>
        public DataSet GetClaimMessageInfoByClinicID_V8(string clinicID, int fkActorID, bool includeTreated)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;
            try
            {
                return tf.GetClaimMessageInfoByClinicID_V3(clinicID, fkActorID, includeTreated);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// includeInactiveContracts defaults to false, so callers that omit it pass false to the
        /// fetcher's V4 method.
        /// </summary>
        public DataSet GetSubscriptionInfoByClinicID_V8(string clinicID, int fkActorID, bool includeTreated, bool includeInactiveContracts = false)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;
            try
            {
                return tf.GetSubscriptionInfoByClinicID_V4(clinicID, fkActorID, includeTreated, includeInactiveContracts);

            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// ProcessClaimResponses_V8 takes its SeClaimMessage and SeClaimMessagetreatments tables
        /// from this result and indexes them directly.
        /// </summary>
        public DataSet GetUnHandledClaimMessageByClinicID_V8(string clinicID)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;
            try
            {
                return tf.GetUnHandledClaimMessageByClinicID_V3(clinicID);
            }
            catch (Exception)
            {
                return null;
            }
        }


        /// <summary>
        /// treated is forwarded unchanged. ProcessDentalCareContractResponses_V8 passes a list
        /// holding only -1.
        /// </summary>
        public DataSet GetDentalCareContractsByClinicID_V8(string clinicID, List<short> treated)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;
            try
            {

                return tf.GetDentalCareContractsByClinicID_V3(clinicID, treated);
            }
            catch (Exception)
            {
                return null;
            }

        }

        /// <summary>
        /// The result is held in a local and returned after the try. This behaves the same as
        /// returning inside it.
        /// </summary>
        public DataSet GetClaimMessageByID_V8(int ID)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;
            DataSet returnDataSet;

            try
            {

                returnDataSet = tf.GetClaimMessageByID_V3(ID);
            }
            catch (Exception)
            {
                return null;
            }

            return returnDataSet;
        }


        /// <summary>
        /// The whole id list goes to the fetcher in one call. A failure returns null rather than a
        /// partial result.
        /// </summary>
        public DataSet GetClaimMessageByRecordID_V8(List<int> recordID)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;

            try
            {
                return tf.GetClaimMessageByRecordID_V8(recordID);
            }
            catch (Exception)
            {
                return null;
            }
        }
        public DataSet GetNewClaimMessageByRecordID_V8(List<int> recordID)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;

            try
            {
                return tf.GetNewClaimMessageByRecordID_V8(recordID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Any exception yields 0, the same value as a clinic and patient with no matching earlier
        /// claims. A failed count therefore cannot be told apart from an empty one.
        /// </summary>
        public int CountPreviousClaims_V8(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;
            int NoOfClaims;

            try
            {
                NoOfClaims = tf.CountPreviousClaims_V3(ClinicID, PatientID, date, onlyNonSubmitted);
            }
            catch (Exception)
            {
                return 0;
            }

            return NoOfClaims;
        }

        /// <summary>
        /// Same wrapper pattern: a failed read returns null.
        /// </summary>
        public DataSet GetDentalExaminationById_V8(int ExaminationID)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;

            try
            {
                return tf.GetDentalExaminationById_V3(ExaminationID);
            }
            catch (Exception)
            {
                return null;
            }

        }






        /// <summary>
        /// This overload passes Guid.Empty as the request id.
        /// </summary>
        private DataSet GetSentAttachments_V8(int businessID)
        {
            return GetSentAttachments_V8(businessID, Guid.Empty);
        }

        /// <summary>
        /// Asks the fetcher for sent attachments linked to the Error response type.
        /// ProcessClaimResponses_V8 matches their RequestID against error replies to register file
        /// item responses.
        /// </summary>
        private DataSet GetSentAttachments_V8(int businessID, Guid guid)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;

            return tf.GetSentAttachementsByBusinessID_V3(businessID, FKResoponseType.Error);
        }

        private DataSet GetAttachmentResponse_V8(int businessID)
        {
            return GetAttachmentResponse_V8(businessID, Guid.Empty);
        }

        /// <summary>
        /// Loads unhandled SendAttachmentResponse messages and turns each stored byte array back
        /// into an object with BinaryFormatter. Each object is unwrapped with
        /// GetMessageResponseType_V8, and one RequestID and ReceivedTime row is kept per reply.
        /// ProcessClaimResponses_V8 uses these rows only to mark the replies handled.
        /// </summary>
        private DataSet GetAttachmentResponse_V8(int businessID, Guid guid)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;

            MemoryStream ms = null;
            Object raw_response_message = null;
            SendAttachmentResponse2Type attachment_response_message = null;


            DataSet unHandledAttachmentResponses = tf.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.SendAttachmentResponse, guid);

            DataSet returnDataSet = new DataSet();
            returnDataSet.Tables.Add(new DataTable("AttachmentResponse"));
            DataRow tempRow = null;

            returnDataSet.Tables["AttachmentResponse"].Columns.Add("RequestID", typeof(Guid));
            returnDataSet.Tables["AttachmentResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

            for (int i = 0; i < unHandledAttachmentResponses.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                tempRow = null;
                XmlSerializer xmlSer = new XmlSerializer(typeof(GetMessageResponseType));
                //You cannot use the XmlSerializer to serialize a type that implements IDictionary. 

                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter ser = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                // The binder limits which types the stored bytes may be turned back into. A
                // message saved with a type it does not accept fails here and stops the whole
                // read.
                ser.Binder = new BusinessLogicSerializationBinder();
                ms = new MemoryStream((Byte[])unHandledAttachmentResponses.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);

                raw_response_message = ser.Deserialize(ms);

                // The cast assumes every message of this response type holds a
                // SendAttachmentResponse2Type. Any other item type throws InvalidCastException and
                // aborts the read.
                attachment_response_message = (SendAttachmentResponse2Type)GetMessageResponseType_V8(raw_response_message).Item;
                ms.Close();
                // A reply whose requestid equals the string form of Guid.Empty produces no row, so
                // ProcessClaimResponses_V8 never adds it to the handled list.
                if (attachment_response_message.requestid != Guid.Empty.ToString())
                {
                    tempRow = returnDataSet.Tables["AttachmentResponse"].NewRow();
                    // new Guid throws FormatException on a malformed requestid, which ends the
                    // whole read.
                    tempRow["RequestID"] = new Guid(attachment_response_message.requestid);
                    tempRow["ReceivedTime"] = (DateTime)unHandledAttachmentResponses.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                    returnDataSet.Tables["AttachmentResponse"].Rows.Add(tempRow);
                }
            }

            return returnDataSet;
        }

        #endregion V8

        /// <summary>
        /// Applies unhandled dental care contract replies and error replies to the clinic's
        /// contract messages, then saves them. Each reply is matched to a message by RequestID. If
        /// that message is not yet OK, or is in manual handling, the contract id, ATB usage and RFR
        /// status and id are copied in. Commentary is appended in either case. Error replies mark a
        /// not-yet-OK message NotOk. The edited contract DataSet is returned after the commit.
        /// </summary>
        public DataSet ProcessDentalCareContractResponses_V8(int businessID, string clinicID)
        {

            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;

            TandenModifier tm = new TandenModifier();
            tm.LoginInfo = LoginInfo;

            SqlTransaction trans = null;
            SqlConnection conn = null;

            List<short> treated = new List<short>();
            // The treated filter is this single value, passed unchanged to the fetcher.
            treated.Add(-1);

            // get the unprocessed XMLMessages
            DataSet responseDataSet = GetDentalCareContractResponse_V8(businessID);

            // get the corresponding contracts
            DataSet contractDataSet = GetDentalCareContractsByClinicID_V8(clinicID, treated);

            // get any unhandled parsing errors to put in the responsemessage
            DataSet errorResponseSet = GetErrorResponse_V8(businessID);

            // setup dataviews to make filtering easier
            DataView contractView = new DataView(contractDataSet.Tables["SeDentalCareContract"]);
            // Edits made through these DataRowViews write straight into the contractDataSet
            // tables, which is why contractDataSet.HasChanges sees them later.
            DataView messageView = new DataView(contractDataSet.Tables["SeDentalCareContractMessage"]);
            DataView commentaryDetailsView = new DataView(responseDataSet.Tables["CommentaryDetails"]);

            DataRow contractRow = null;
            List<Guid> handledRequestIDs = new List<Guid>();

            for (int i = 0; i < responseDataSet.Tables["ContractResponse"].Rows.Count; i++)
            {
                contractRow = responseDataSet.Tables["ContractResponse"].Rows[i];
                // Setting RowFilter replaces the previous filter, so each pass narrows both views
                // to the current reply only.
                messageView.RowFilter = " RequestID = '" + contractRow["RequestID"].ToString() + "'";
                commentaryDetailsView.RowFilter = " RequestID = '" + contractRow["RequestID"].ToString() + "'";
                // A reply with no matching contract message is skipped entirely and is not added
                // to handledRequestIDs, so it stays unhandled.
                if (messageView.Count > 0)
                {
                    // get valid response state rfrstatus
                    if (Functions.NotDBNullInt(messageView[0]["ReceivedStatus"]) != (int)FKResponseResultType.OK || Functions.NotDBNullInt(messageView[0]["RfrStatus"]) == (int)FKRfrStatus.ManualHandling)
                    {
                        // found the message, put it in the correct contract and mark it handled
                        contractView.RowFilter = " SeDentalCareContractID = " + messageView[0]["SeDentalCareContract_ID"].ToString()
                            + " AND SeDentalCareContractMessageID = " + messageView[0]["SeDentalCareContractMessageID"].ToString();
                        // contractView[0] needs at least one contract row matching both ids. With
                        // none, the indexer throws and the run ends before anything is saved.
                        contractView[0]["DentalCareContractID"] = contractRow["ContractID"];

                        // fill necessary messagerows with information
                        messageView[0]["ReceivedStatus"] = (int)FKResponseResultType.Ok;
                        messageView[0]["ReceivedDate"] = contractRow["ReceivedTime"];
                        // Clearing ResponseMessage removes any error text written earlier for this
                        // message.
                        messageView[0]["ResponseMessage"] = "";
                        messageView[0]["ATBResponse"] = contractRow["AtbUsageTotal"];

                        // Put RFR status and ID in the response message
                        messageView[0]["RfrStatus"] = contractRow["RfrStatus"];
                        messageView[0]["RfrID"] = contractRow["RfrId"];
                    }

                    // Commentary is appended whether or not the status branch ran. The column
                    // starts as DBNull, whose ToString is empty. Two entries A and B therefore
                    // give A, newline, B, newline.
                    if (commentaryDetailsView.Count > 0)
                    {
                        for (int e = 0; e < commentaryDetailsView.Count; e++)
                        {
                            messageView[0]["FKResponseCommentary"] += commentaryDetailsView[e]["Commentary"]?.ToString() + Environment.NewLine;
                        }
                    }

                    // Added even when the status branch was skipped, so a reply for a message that
                    // is already settled is still marked handled.
                    handledRequestIDs.Add(new Guid(contractRow["RequestID"].ToString()));
                }
            }

            DataRow errorResponseRow = null;

            // Only messages not yet OK take the error text. Unlike the contract loop, an error
            // reply that is unmatched or whose message is already OK is not added to
            // handledRequestIDs.
            for (int i = 0; i < errorResponseSet.Tables["ErrorResponse"].Rows.Count; i++)
            {
                errorResponseRow = errorResponseSet.Tables["ErrorResponse"].Rows[i];
                messageView.RowFilter = "RequestID = '" + errorResponseRow["RequestID"].ToString() + "'";
                if (messageView.Count > 0
                    && Functions.NotDBNullInt(messageView[0]["ReceivedStatus"]) != (int)FKResponseResultType.OK)
                {
                    messageView[0]["ResponseMessage"] = errorResponseRow["ErrorText"];
                    messageView[0]["ReceivedStatus"] = FKResponseResultType.NotOk;
                    messageView[0]["ReceivedDate"] = errorResponseRow["ReceivedTime"];
                    handledRequestIDs.Add(new Guid(errorResponseRow["RequestID"].ToString()));

                }
            }

            // start saving changes
            try
            {
                // check if new responses are found
                if (contractDataSet.HasChanges())
                {
                    // The contract rows and the handled marks are saved on one connection in one
                    // transaction. Either both persist or, on an exception, both are rolled back.
                    // Commentary edits alone also count as changes.
                    conn = new SqlConnection(LoginInfo.ConnectionString);
                    conn.Open();

                    trans = conn.BeginTransaction();

                    // save the contract only, this ensures that the originating system can always load the referenced contract
                    SaveDentalCareContract_V8(contractDataSet, ref trans, ref conn);
                    tm.SaveHandledFKResponseMessages_V3(ref conn, ref trans, handledRequestIDs);

                    trans.Commit();
                }
                else
                {
                    // With no edited rows a transaction is still opened, because the replies
                    // collected in handledRequestIDs must be marked handled anyway.
                    conn = new SqlConnection(LoginInfo.ConnectionString);
                    conn.Open();

                    trans = conn.BeginTransaction();
                    tm.SaveHandledFKResponseMessages_V3(ref conn, ref trans, handledRequestIDs);
                    trans.Commit();
                }

                return contractDataSet;
            }
            catch (Exception e)
            {
                // trans is null if the connection failed to open or the transaction never began,
                // in which case there is nothing to roll back. The exception is then rethrown to
                // the caller.
                if (trans != null)
                {
                    trans.Rollback();
                }
                throw e;
            }
            finally
            {
                // The connection is closed on every path, including after a rethrown exception.
                if (conn != null)
                {
                    conn.Close();
                }
            }
        }

        /// <summary>
        /// Applies every kind of unhandled agency reply for a business to the clinic's unhandled
        /// claim messages, in a fixed order. The order is claim replies, pre-assessment replies,
        /// pre-assessment STB replies, error replies, attachment replies, and finally sent
        /// attachments tied to error replies. Each reply is matched by RequestID. Messages already
        /// OK keep their status but still receive commentary. The edited claim DataSet is saved in
        /// one transaction together with the handled reply ids, then returned.
        /// </summary>
        public DataSet ProcessClaimResponses_V8(int businessID, string clinicID)
        {
            TandenFetcher tf = new TandenFetcher();
            tf.LoginInfo = LoginInfo;

            TandenModifier tm = new TandenModifier();
            tm.LoginInfo = LoginInfo;

            SqlTransaction trans = null;
            SqlConnection conn = null;

            DataSet responseDataSet = GetSubmitClaimResponse_V8(businessID);

            // get the corresponding Claim messages (not partner handled, and Submitted = 0)
            DataSet claimMessageDataSet = GetUnHandledClaimMessageByClinicID_V8(clinicID);
            // Pre-assessment claim replies carry their own ItemResult and CommentaryDetail tables,
            // which are filtered through separate views below.
            DataSet preResponseDataSet = GetPreAssessmentClaimResponse_V8(businessID);
            DataSet preSTBResponseDataSet = GetPreAssessmentSTBResponse_V8(businessID);

            // get any unhandled parsing errors to put in the responsemessage
            DataSet errorResponseSet = GetErrorResponse_V8(businessID);

            // get any unhandled attachment responses to indicate the handeled states
            DataSet attachmentResponseSet = GetAttachmentResponse_V8(businessID);

            // get any unans attachments for automatic mutation
            DataSet sentAttachmentsOnEorrors = GetSentAttachments_V8(businessID);

            // setup dataviews to make filtering easier
            DataView seClaimMessageView = new DataView(claimMessageDataSet.Tables["SeClaimMessage"]);
            // All claim message edits go through these two views. They therefore land in
            // claimMessageDataSet and make its HasChanges true.
            DataView seClaimMessagetreatmentsView = new DataView(claimMessageDataSet.Tables["SeClaimMessagetreatments"]);
            DataView claimResponseView = new DataView(responseDataSet.Tables["ItemResult"]);
            DataView PreClaimResponseView = new DataView(preResponseDataSet.Tables["ItemResult"]);
            DataView commentaryDetailsView = new DataView(responseDataSet.Tables["CommentaryDetail"]);
            DataView PrecommentaryDetailsView = new DataView(preResponseDataSet.Tables["CommentaryDetail"]);
            DataView PreSTBCommentaryDetailsView = new DataView(preSTBResponseDataSet.Tables["CommentaryDetail"]);


            DataRow claimResponseRow = null;
            List<Guid> handledRequestIDs = new List<Guid>();



            // Handling Claim Response
            // ************************

            for (int i = 0; i < responseDataSet.Tables["ClaimResponse"].Rows.Count; i++)
            {
                // The three filters narrow the message, item result and commentary views to this
                // one reply.
                claimResponseRow = responseDataSet.Tables["ClaimResponse"].Rows[i];
                seClaimMessageView.RowFilter = "RequestID = '" + claimResponseRow["RequestID"].ToString() + "'";
                claimResponseView.RowFilter = "RequestID = '" + claimResponseRow["RequestID"].ToString() + "'";
                commentaryDetailsView.RowFilter = "RequestID = '" + claimResponseRow["RequestID"].ToString() + "'";

                // Replies that match no unhandled claim message are skipped and stay out of
                // handledRequestIDs.
                if (seClaimMessageView.Count > 0)
                {
                    // if it is a valid response state, we found our messages
                    if (Functions.NotDBNullInt(seClaimMessageView[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                    {
                        // ClaimStatus is read as a string and mapped by
                        // GetFKResponseResultType_V8, which decides the stored FKResponse value.
                        seClaimMessageView[0]["ClaimID"] = claimResponseRow["ClaimID"];
                        seClaimMessageView[0]["FKResponse"] = GetFKResponseResultType_V8(claimResponseRow["ClaimStatus"].ToString());
                        seClaimMessageView[0]["FKResponseDate"] = claimResponseRow["ReceivedTime"];
                        seClaimMessageView[0]["FKResponseMessage"] = "";

                        // A DBNull amount leaves ClaimAmountResult as it was.
                        if (claimResponseRow["ClaimAmount"] != System.DBNull.Value)
                        {
                            seClaimMessageView[0]["ClaimAmountResult"] = claimResponseRow["ClaimAmount"];
                        }
                        seClaimMessageView[0]["Submitted"] = 1;
                        // SubmittedDate is filled only when empty. The first submission time is
                        // kept, and a later reply does not move it.
                        if (seClaimMessageView[0]["SubmittedDate"] == System.DBNull.Value)
                        {
                            seClaimMessageView[0]["SubmittedDate"] = claimResponseRow["ReceivedTime"];
                        }

                        // Every treatment of the message is first reset to A with an empty
                        // comment. The item results below then override the treatments the reply
                        // names. Example: a message has treatments with items 10, 11 and 12, and
                        // the reply lists item 11 as D. Items 10 and 12 stay at A, and 11 is set
                        // to D with its comment.
                        seClaimMessagetreatmentsView.RowFilter = "SEClaimMessage_ID = " + seClaimMessageView[0]["SEClaimMessageID"].ToString();

                        for (int t = 0; t < seClaimMessagetreatmentsView.Count; t++)
                        {
                            seClaimMessagetreatmentsView[t]["SubmitResult"] = "A";
                            seClaimMessagetreatmentsView[t]["SubmitResultComment"] = "";
                        }

                        for (int x = 0; x < claimResponseView.Count; x++)
                        {
                            // The filter is rebuilt for each item using the message id and the
                            // ItemID. An item id that matches no treatment is ignored.
                            seClaimMessagetreatmentsView.RowFilter = "SEClaimMessage_ID = " + seClaimMessageView[0]["SeClaimMessageID"].ToString()
                                + " and ItemID = " + claimResponseView[x]["ItemID"].ToString();

                            if (seClaimMessagetreatmentsView.Count > 0)
                            {

                                seClaimMessagetreatmentsView[0]["SubmitResult"] = claimResponseView[x]["ItemStatus"];
                                // The comment is appended to the current one, which was reset
                                // above. Two results for the same item therefore join their
                                // comments with no separator.
                                seClaimMessagetreatmentsView[0]["SubmitResultComment"] = seClaimMessagetreatmentsView[0]["SubmitResultComment"]?.ToString() + Functions.NotDBNullString(claimResponseView[x]["ReimbursementComment"]);


                            }
                        }
                    }

                    // Commentary is appended even when the message was already OK and the status
                    // branch was skipped.
                    if (commentaryDetailsView.Count > 0)
                    {
                        for (int e = 0; e < commentaryDetailsView.Count; e++)
                        {
                            seClaimMessageView[0]["FKResponseCommentary"] += commentaryDetailsView[e]["Commentary"]?.ToString() + Environment.NewLine;
                        }
                    }

                    // even if processed before, it can be we didnt place it in the opus database
                    handledRequestIDs.Add(new Guid(claimResponseRow["RequestID"].ToString()));

                }
            }

            // Handling Pre Assessment Response
            // **********************************

            for (int i = 0; i < preResponseDataSet.Tables["PreAssessmentClaimResponse"].Rows.Count; i++)
            {
                claimResponseRow = preResponseDataSet.Tables["PreAssessmentClaimResponse"].Rows[i];
                seClaimMessageView.RowFilter = "RequestID = '" + claimResponseRow["RequestID"].ToString() + "'";
                PreClaimResponseView.RowFilter = "RequestID = '" + claimResponseRow["RequestID"].ToString() + "'";
                PrecommentaryDetailsView.RowFilter = "RequestID = '" + claimResponseRow["RequestID"].ToString() + "'";

                if (seClaimMessageView.Count > 0)
                {
                    // if it is a valid response state, we found our messages
                    if (PreClaimResponseView.Count > 0 && Functions.NotDBNullInt(seClaimMessageView[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                    {
                        seClaimMessagetreatmentsView.RowFilter = "SEClaimMessage_ID = " + seClaimMessageView[0]["SEClaimMessageID"].ToString();

                        // Only replies with at least one item result reach here. Unlike claim
                        // replies, treatments are not reset to A first, FKResponseMessage is not
                        // cleared and no amount is copied. Treatments the reply does not name keep
                        // their earlier result.
                        seClaimMessageView[0]["ClaimID"] = claimResponseRow["ClaimID"];
                        seClaimMessageView[0]["FKResponse"] = GetFKResponseResultType_V8(claimResponseRow["ClaimStatus"].ToString());
                        seClaimMessageView[0]["FKResponseDate"] = claimResponseRow["ReceivedTime"];
                        seClaimMessageView[0]["Submitted"] = 1;
                        if (seClaimMessageView[0]["SubmittedDate"] == System.DBNull.Value)
                        {
                            seClaimMessageView[0]["SubmittedDate"] = claimResponseRow["ReceivedTime"];
                        }

                        // Each item result updates only the treatment with the same ItemID. The
                        // filter set just before this loop is replaced on the first pass.
                        for (int x = 0; x < PreClaimResponseView.Count; x++)
                        {
                            // we have to see if any invalid xml tags returned <> partnersystem treatment didnt exist
                            seClaimMessagetreatmentsView.RowFilter = "SEClaimMessage_ID = " + seClaimMessageView[0]["SeClaimMessageID"].ToString()
                                + " and ItemID = " + PreClaimResponseView[x]["ItemID"].ToString();

                            if (seClaimMessagetreatmentsView.Count > 0)
                            {

                                seClaimMessagetreatmentsView[0]["SubmitResult"] = PreClaimResponseView[x]["ItemStatus"];
                                seClaimMessagetreatmentsView[0]["SubmitResultComment"] = seClaimMessagetreatmentsView[0]["SubmitResultComment"]?.ToString() + Functions.NotDBNullString(PreClaimResponseView[x]["ReimbursementComment"]);
                            }

                        }
                    }

                    // Pre-assessment commentary is appended outside the status condition, as it is
                    // for claim replies.
                    if (PrecommentaryDetailsView.Count > 0)
                    {
                        for (int e = 0; e < PrecommentaryDetailsView.Count; e++)
                        {
                            seClaimMessageView[0]["FKResponseCommentary"] += PrecommentaryDetailsView[e]["Commentary"]?.ToString() + Environment.NewLine;
                        }
                    }

                    // even if processed before, it can be we didnt place it in the opus database
                    handledRequestIDs.Add(new Guid(claimResponseRow["RequestID"].ToString()));

                }
            }

            // Handling Pre STB Response
            // **************************

            for (int i = 0; i < preSTBResponseDataSet.Tables["PreAssessmentSTBResponse"].Rows.Count; i++)
            {
                claimResponseRow = preSTBResponseDataSet.Tables["PreAssessmentSTBResponse"].Rows[i];
                seClaimMessageView.RowFilter = "RequestID = '" + claimResponseRow["RequestID"].ToString() + "'";
                PreSTBCommentaryDetailsView.RowFilter = "RequestID = '" + claimResponseRow["RequestID"].ToString() + "'";

                if (seClaimMessageView.Count > 0)
                {
                    // if it is a valid response state, we found our messages
                    if (Functions.NotDBNullInt(seClaimMessageView[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                    {
                        // For STB replies, PatientSTBId goes into ClaimID and PatientSTBStatus is
                        // mapped to FKResponse. Treatments are not touched.
                        seClaimMessageView[0]["ClaimID"] = claimResponseRow["PatientSTBId"];
                        seClaimMessageView[0]["FKResponse"] = GetFKResponseResultType_V8(claimResponseRow["PatientSTBStatus"].ToString());
                        seClaimMessageView[0]["FKResponseDate"] = claimResponseRow["ReceivedTime"];
                        seClaimMessageView[0]["Submitted"] = 1;
                        if (seClaimMessageView[0]["SubmittedDate"] == System.DBNull.Value)
                        {
                            seClaimMessageView[0]["SubmittedDate"] = claimResponseRow["ReceivedTime"];
                        }
                    }

                    if (PreSTBCommentaryDetailsView.Count > 0)
                    {
                        for (int e = 0; e < PreSTBCommentaryDetailsView.Count; e++)
                        {
                            seClaimMessageView[0]["FKResponseCommentary"] += PreSTBCommentaryDetailsView[e]["Commentary"]?.ToString() + Environment.NewLine;
                        }
                    }

                    // even if processed before, it can be we didnt place it in the opus database
                    handledRequestIDs.Add(new Guid(claimResponseRow["RequestID"].ToString()));

                }
            }

            // Handling Error
            // ***************

            DataRow errorResponseRow = null;

            // Error replies run after the reply kinds above. A message whose FKResponse one of
            // those loops set to OK in this run no longer takes the error.
            for (int i = 0; i < errorResponseSet.Tables["ErrorResponse"].Rows.Count; i++)
            {
                errorResponseRow = errorResponseSet.Tables["ErrorResponse"].Rows[i];
                seClaimMessageView.RowFilter = "RequestID = '" + errorResponseRow["RequestID"].ToString() + "'";

                if (seClaimMessageView.Count > 0)
                {
                    // The treatments view is narrowed to this message before the status check, so
                    // the loop below marks every one of its treatments.
                    seClaimMessagetreatmentsView.RowFilter = "SeClaimMessage_ID = " + seClaimMessageView[0]["SeClaimMessageID"].ToString();

                    if (Functions.NotDBNullInt(seClaimMessageView[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                    {
                        seClaimMessageView[0]["FkResponseMessage"] = errorResponseRow["ErrorText"];
                        seClaimMessageView[0]["FKResponse"] = FKResponseResultType.NotOk;
                        seClaimMessageView[0]["FKResponseDate"] = errorResponseRow["ReceivedTime"];

                        // ErrorCode 002 resets Submitted to 0, clears SubmittedDate and sets
                        // TechnicalError. Code 004 keeps the submission fields and sets
                        // FKInternalError. Any other code keeps NotOk. Both tests compare exact
                        // strings.
                        if (Functions.NotDBNullString(errorResponseRow["ErrorCode"]) == "002")
                        {
                            seClaimMessageView[0]["Submitted"] = 0;
                            seClaimMessageView[0]["SubmittedDate"] = System.DBNull.Value;
                            seClaimMessageView[0]["FKResponseDate"] = errorResponseRow["ReceivedTime"];
                            seClaimMessageView[0]["FKResponse"] = FKResponseResultType.TechnicalError;
                        }

                        if (Functions.NotDBNullString(errorResponseRow["ErrorCode"]) == "004")
                        {
                            seClaimMessageView[0]["FKResponse"] = FKResponseResultType.FKInternalError;
                        }

                        // Every treatment of the message is set to D and its comment is replaced
                        // with the error text, which discards earlier item comments.
                        for (int x = 0; x < seClaimMessagetreatmentsView.Count; x++)
                        {
                            seClaimMessagetreatmentsView[x]["SubmitResult"] = "D";
                            seClaimMessagetreatmentsView[x]["SubmitResultComment"] = Functions.NotDBNullString(errorResponseRow["ErrorText"]);
                        }
                    }

                    // even if processed before, it can be we didnt place it in the opus database
                    handledRequestIDs.Add(new Guid(errorResponseRow["RequestID"].ToString()));

                }
            }


            // Handling AttachmentResponse
            // ****************************

            DataRow attachmentResponseRow = null;
            // Attachment replies change no claim message; they are only marked handled.
            for (int i = 0; i < attachmentResponseSet.Tables["AttachmentResponse"].Rows.Count; i++)
            {
                attachmentResponseRow = attachmentResponseSet.Tables["AttachmentResponse"].Rows[i];
                handledRequestIDs.Add(new Guid(attachmentResponseRow["RequestID"].ToString()));
            }




            DataRow errorrow = null;
            //Check if error has attachment in it 
            DataView tempView = new DataView(sentAttachmentsOnEorrors.Tables[0]);
            // For each error reply, only the first sent attachment with the same RequestID gets a
            // file item response registered.
            for (int i = 0; i < errorResponseSet.Tables["ErrorResponse"].Rows.Count; i++)
            {
                errorrow = errorResponseSet.Tables["ErrorResponse"].Rows[i];

                // find files

                tempView.RowFilter = "RequestID = '" + errorrow["RequestID"].ToString() + "'";
                if (tempView.Count > 0)
                {
                    // Convert.ToInt32 turns the ErrorCode string into the number passed as
                    // attachnmentID, so 004 becomes 4. A non-numeric code throws FormatException.
                    int attachnmentID = Convert.ToInt32(errorrow["ErrorCode"]);
                    Guid reqGuid = new Guid(tempView[0]["RequestID"].ToString());

                    FileController fc = new FileController();
                    fc.SetTransactionContext(trans);
                    // The claim message id comes from the first matching sent-attachment row.
                    // int.Parse throws if that column is DBNull or not numeric.
                    fc.RegisterFKFileItemResponse(reqGuid, int.Parse(tempView[0]["SeClaimMessage_SeClaimMessageID"].ToString()), attachnmentID);


                    // reqGuid may already be in handledRequestIDs from the error loop, so the list
                    // can hold the same id twice. The list is passed to
                    // SaveHandledFKResponseMessages_V3 as it is.
                    handledRequestIDs.Add(reqGuid);
                }
            }
            // start saving changes
            try
            {
                // check if new responses are found
                if (claimMessageDataSet.HasChanges())
                {
                    // The claim message rows and the handled marks share one transaction, so on an
                    // exception both are rolled back together.
                    conn = new SqlConnection(LoginInfo.ConnectionString);
                    conn.Open();

                    trans = conn.BeginTransaction();

                    UpdateSeClaimMessageTable_V8(ref conn, ref trans, ref claimMessageDataSet);
                    tm.SaveHandledFKResponseMessages_V3(ref conn, ref trans, handledRequestIDs);

                    trans.Commit();
                }
                else
                {
                    // With no edited rows a transaction is still opened, because the collected
                    // reply ids must be marked handled anyway.
                    conn = new SqlConnection(LoginInfo.ConnectionString);
                    conn.Open();

                    trans = conn.BeginTransaction();
                    tm.SaveHandledFKResponseMessages_V3(ref conn, ref trans, handledRequestIDs);

                    trans.Commit();
                }

                // Returns claimMessageDataSet as it stands after UpdateSeClaimMessageTable_V8,
                // which received it by ref.
                return claimMessageDataSet;
            }
            catch (Exception e)
            {
                // trans stays null if the connection or transaction could not be started. The
                // exception is then rethrown to the caller.
                if (trans != null)
                {
                    trans.Rollback();
                }
                throw e;
            }
            finally
            {
                // The connection is closed on every path, including after a rethrown exception.
                if (conn != null)
                {
                    conn.Close();
                }
            }
        }
    }


}
