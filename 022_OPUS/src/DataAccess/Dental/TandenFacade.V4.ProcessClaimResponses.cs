/*
 * Applies the Tanden responses stored as unhandled messages to a clinic's unhandled claim
 * messages, then marks the consumed responses as handled. Each ProcessClaimResponses_V4 overload
 * fetches response DataSets for claims, pre-assessment claims, STB pre-assessments, errors and
 * attachments. It finds the matching claim row by RequestID through DataView row filters, writes
 * status, dates and per-treatment results into it, and records each consumed request id. At the
 * end one transaction saves the changed claim rows, if any, together with the handled marks, and
 * the claim DataSet is returned. GetFKResponseResultType_V4 turns the service's status codes into
 * stored result values, and TandenTestRoundTrip_V4 sends a test request and returns its id.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Net;
using System.Web.Services.Protocols;
namespace OPUS.DataAccess.Dental
{
    using General = global::OPUS.General; // General.* here means OPUS.General, not OPUS.DataAccess.General
    using Main = global::OPUS.Main; // Main.* here means OPUS.Main, not OPUS.DataAccess.Main
    public partial class TandenFacade : Base
    {
        /// <summary>
        ///     ProcessClaimResponses_V4 of the Tanden Facade
        /// </summary>
        /// <param name="businessID">
        ///     the clinic to process the responses for
        /// </param>
        /// <param name="clinicID"></param>
        /// <returns>
        ///     a dataset containing the handled responses for future
        ///     processing by the adapter
        /// </returns>
        public virtual DataSet ProcessClaimResponses_V4(int businessID, string clinicID)
        {
            var rQ = new TandenFetcher {LoginInfo = LoginInfo};
            // rU is the modifier that records the handled request ids in the final save.
            var rU = new TandenModifier {LoginInfo = LoginInfo};

            // Both stay null until the final save opens them, so nothing before that point holds a
            // connection.
            SqlTransaction transactionObj = null;
            SqlConnection connectionObj = null;

            //new Ticket 12261  fetch all unhandled responses in one call..
            var submitClaimResponse = GetSubmitClaimResponse_V4(businessID);
            // Responses are fetched per businessID but claim rows per clinicID. A response whose
            // claim is not among this clinic's unhandled messages finds no row, is not added to
            // requestIDs, and so stays unhandled for a later call.
            var seClaimMessage = GetUnHandledClaimMessageByClinicID_V4(clinicID);
            var assessmentClaimResponse = GetPreAssessmentClaimResponse_V4(businessID);
            var assessmentSTBResponse = GetPreAssessmentSTBResponse_V4(businessID);
            var errorResponse = GetErrorResponse_V4(businessID);

            var attachmentResponse = GetAttachmentResponse_V4(businessID);
            var sentAttachments = GetSentAttachments_V4(businessID);

            // The views sit on the fetched tables, so edits through claim[0] and treatment[j] land
            // in seClaimMessage and make HasChanges true for the final save; each RowFilter is
            // reassigned for every response.
            var claim = new DataView(seClaimMessage.Tables["SeClaimMessage"]);
            var treatment = new DataView(seClaimMessage.Tables["SeClaimMessagetreatments"]);
            var claimItemResult = new DataView(submitClaimResponse.Tables["ItemResult"]);
            var assessmentClaimItemResult = new DataView(assessmentClaimResponse.Tables["ItemResult"]);
            var claimCommentary = new DataView(submitClaimResponse.Tables["CommentaryDetail"]);
            var assessmentClaimCommentary = new DataView(assessmentClaimResponse.Tables["CommentaryDetail"]);
            var assessmentSTBCommentary = new DataView(assessmentSTBResponse.Tables["CommentaryDetail"]);
            DataRow row;

            // Every response applied to a claim, plus every attachment response, is collected here
            // and marked handled in the same transaction as the claim update.
            var requestIDs = new List<Guid>();

            DataRow rowError = null;
            DataRow rowAttachment = null;

            //handle claimmessages
            for (var i = 0; i < submitClaimResponse.Tables["ClaimResponse"].Rows.Count; i++)
            {
                row = submitClaimResponse.Tables["ClaimResponse"].Rows[i];
                // The filter quotes the response's RequestID as a string, so claim, item results
                // and commentary are all narrowed to that one request.
                claim.RowFilter = "RequestID = '" + row["RequestID"] + "'";
                claimItemResult.RowFilter = "RequestID = '" + row["RequestID"] + "'";
                claimCommentary.RowFilter = "RequestID = '" + row["RequestID"] + "'";
                // Only the first matching claim row is used.
                if (claim.Count > 0)
                {
                    // A claim already at Ok keeps its result; later responses for it only add
                    // commentary and are still marked handled.
                    if (
                        General.Functions.NotDBNullInt(claim[0]["FKResponse"]) !=
                        (int) Main.FKResponseResultType.Ok)
                    {
                        claim[0]["ClaimID"] = row["ClaimID"];
                        // The ClaimStatus code is mapped: for example "A" or "1" gives Ok, and "D"
                        // or "2" gives NotOk.
                        claim[0]["FKResponse"] = GetFKResponseResultType_V4(row["ClaimStatus"].ToString());
                        claim[0]["FKResponseDate"] = row["ReceivedTime"];
                        claim[0]["FKResponseMessage"] = "";
                        // ClaimAmountResult keeps its old value when the response carries no
                        // amount.
                        if (row["ClaimAmount"] != DBNull.Value)
                        {
                            claim[0]["ClaimAmountResult"] = row["ClaimAmount"];
                        }
                        claim[0]["Submitted"] = 1;
                        // An existing SubmittedDate is kept; only a missing one is filled with the
                        // response's ReceivedTime.
                        if (claim[0]["SubmittedDate"] == DBNull.Value)
                        {
                            claim[0]["SubmittedDate"] = row["ReceivedTime"];
                        }
                        // Every treatment of the claim is first reset to "A" with an empty
                        // comment, so a treatment not listed in the item results ends up accepted.
                        treatment.RowFilter = "SEClaimMessage_ID = " + claim[0]["SEClaimMessageID"];
                        for (var j = 0; j < treatment.Count; j++)
                        {
                            treatment[j]["SubmitResult"] = "A";
                            treatment[j]["SubmitResultComment"] = "";
                        }

                        for (var j = 0; j < claimItemResult.Count; j++)
                        {
                            // Each item result narrows treatment to this claim's row with that
                            // ItemID, concatenated without quotes; the last of these filters stays
                            // in place after the loop.
                            treatment.RowFilter = "SEClaimMessage_ID = " + claim[0]["SeClaimMessageID"] +
                                                  " and ItemID = " + claimItemResult[j]["ItemID"];
                            if (treatment.Count > 0)
                            {
                                treatment[0]["SubmitResult"] = claimItemResult[j]["ItemStatus"];
                                // Because the comment was just reset to an empty string, += yields
                                // the reimbursement comment itself; two item results with the same
                                // ItemID would append both.
                                treatment[0]["SubmitResultComment"] += General.Functions.NotDBNullString(
                                    claimItemResult[j]["ReimbursementComment"]);
                            }
                        }
                    }
                    // Commentary lines are appended, each followed by Environment.NewLine, whether
                    // or not the claim was already Ok. A DBNull starting value concatenates as an
                    // empty string, so lines "x" and "y" give "x", newline, "y", newline.
                    if (claimCommentary.Count > 0)
                    {
                        for (var j = 0; j < claimCommentary.Count; j++)
                            claim[0]["FKResponseCommentary"] +=
                                claimCommentary[j]["Commentary"] + Environment.NewLine;
                    }

                    // The request id is recorded only when a claim matched.
                    requestIDs.Add(new Guid(row["RequestID"].ToString()));
                }
            } //for each claimresponse

            //handle preassessmentclaimRRmessages

            for (var i = 0; i < assessmentClaimResponse.Tables["PreAssessmentClaimResponse"].Rows.Count; i++)
            {
                row = assessmentClaimResponse.Tables["PreAssessmentClaimResponse"].Rows[i];
                claim.RowFilter =
                    "RequestID = '" + row["RequestID"] + "'";
                assessmentClaimItemResult.RowFilter = "RequestID = '" + row["RequestID"] + "'";
                assessmentClaimCommentary.RowFilter = "RequestID = '" + row["RequestID"] + "'";
                if (claim.Count > 0)
                {
                    // A pre-assessment response without item results changes no claim fields; only
                    // its commentary is appended, and it is still marked handled.
                    if (assessmentClaimItemResult.Count > 0)
                    {
                        treatment.RowFilter = "SEClaimMessage_ID = " + claim[0]["SEClaimMessageID"];
                        // Unlike the claim branch, treatments are not reset to "A" first,
                        // FKResponseMessage is not cleared, and ClaimAmountResult is not touched,
                        // so unlisted treatments keep their earlier result.
                        if (General.Functions.NotDBNullInt(claim[0]["FKResponse"]) !=
                            (int) Main.FKResponseResultType.Ok)
                        {
                            claim[0]["ClaimID"] = row["ClaimID"];
                            claim[0]["FKResponse"] = GetFKResponseResultType_V4(row["ClaimStatus"].ToString());
                            claim[0]["FKResponseDate"] = row["ReceivedTime"];
                            claim[0]["Submitted"] = 1;
                            if (claim[0]["SubmittedDate"] == DBNull.Value)
                            {
                                claim[0]["SubmittedDate"] = row["ReceivedTime"];
                            }

                            for (var j = 0; j < assessmentClaimItemResult.Count; j++)
                            {
                                treatment.RowFilter = "SEClaimMessage_ID = " + claim[0]["SeClaimMessageID"] +
                                                      " and ItemID = " + assessmentClaimItemResult[j]["ItemID"];
                                if (treatment.Count > 0)
                                {
                                    treatment[0]["SubmitResult"] = assessmentClaimItemResult[j]["ItemStatus"];
                                    treatment[0]["SubmitResultComment"] += General.Functions.NotDBNullString(
                                        assessmentClaimItemResult[j]["ReimbursementComment"]);
                                }
                            }
                        }
                    }
                    if (assessmentClaimCommentary.Count > 0)
                    {
                        for (var j = 0; j < assessmentClaimCommentary.Count; j++)
                            claim[0]["FKResponseCommentary"] +=
                                assessmentClaimCommentary[j]["Commentary"] + Environment.NewLine;
                    }
                    requestIDs.Add(new Guid(row["RequestID"].ToString()));
                }
            } //for each ClaimRRMessage

            //handle preassessmentstb
            for (var i = 0; i < assessmentSTBResponse.Tables["PreAssessmentSTBResponse"].Rows.Count; i++)
            {
                row = assessmentSTBResponse.Tables["PreAssessmentSTBResponse"].Rows[i];
                claim.RowFilter =
                    "RequestID = '" + row["RequestID"] + "'";
                assessmentSTBCommentary.RowFilter = "RequestID = '" + row["RequestID"] + "'";
                if (claim.Count > 0)
                {
                    if (
                        General.Functions.NotDBNullInt(claim[0]["FKResponse"]) !=
                        (int) Main.FKResponseResultType.Ok)
                    {
                        // The STB id goes into ClaimID, and PatientSTBStatus goes through the same
                        // status mapping. No item results are read here, so treatments are left
                        // alone.
                        claim[0]["ClaimID"] = row["PatientSTBId"];
                        claim[0]["FKResponse"] = GetFKResponseResultType_V4(row["PatientSTBStatus"].ToString());
                        claim[0]["FKResponseDate"] = row["ReceivedTime"];
                        claim[0]["Submitted"] = 1;
                        if (claim[0]["SubmittedDate"] == DBNull.Value)
                        {
                            claim[0]["SubmittedDate"] = row["ReceivedTime"];
                        }
                    }
                    if (assessmentSTBCommentary.Count > 0)
                    {
                        for (var j = 0; j < assessmentSTBCommentary.Count; j++)
                            claim[0]["FKResponseCommentary"] +=
                                assessmentSTBCommentary[j]["Commentary"] + Environment.NewLine;
                    }
                    requestIDs.Add(new Guid(row["RequestID"].ToString()));
                }
            } //for each pre stb

            //handle errors
            for (var i = 0; i < errorResponse.Tables["ErrorResponse"].Rows.Count; i++)
            {
                row = errorResponse.Tables["ErrorResponse"].Rows[i];
                claim.RowFilter = "RequestID = '" + row["RequestID"] + "'";

                if (claim.Count > 0)
                {
                    treatment.RowFilter = "SeClaimMessage_ID = " + claim[0]["SeClaimMessageID"];
                    if (General.Functions.NotDBNullInt(claim[0]["FKResponse"]) !=
                        (int) Main.FKResponseResultType.Ok)
                    {
                        // An error on a claim not yet Ok stores the error text and NotOk, which
                        // the two codes below may override. The column name differs in case from
                        // FKResponseMessage, and DataColumnCollection lookup falls back to a
                        // case-insensitive match.
                        claim[0]["FkResponseMessage"] = row["ErrorText"];
                        claim[0]["FKResponse"] = Main.FKResponseResultType.NotOk;
                        claim[0]["FKResponseDate"] = row["ReceivedTime"];
                        var errorCode = General.Functions.NotDBNullString(row["ErrorCode"]);
                        // Code "002" also marks the claim as not submitted, clears SubmittedDate
                        // and sets TechnicalError. The comparison is on the exact string, so "2"
                        // would not match.
                        if (errorCode == "002")
                        {
                            claim[0]["Submitted"] = 0;
                            claim[0]["SubmittedDate"] = DBNull.Value;
                            claim[0]["FKResponseDate"] = row["ReceivedTime"];
                            claim[0]["FKResponse"] = Main.FKResponseResultType.TechnicalError;
                        }
                        // Code "004" gives FKInternalError; all other codes stay NotOk.
                        if (errorCode == "004")
                            claim[0]["FKResponse"] = Main.FKResponseResultType.FKInternalError;

                        // Every treatment of the claim is rejected with "D" and the error text.
                        for (var j = 0; j < treatment.Count; j++)
                        {
                            treatment[j]["SubmitResult"] = "D";
                            treatment[j]["SubmitResultComment"] = General.Functions.NotDBNullString(row["ErrorText"]);
                        }
                    }
                    requestIDs.Add(new Guid(row["RequestID"].ToString()));
                }
            }

            //handle attachment responses
            for (var i = 0; i < attachmentResponse.Tables["AttachmentResponse"].Rows.Count; i++)
            {
                // In this overload, attachment responses change no claim rows; they are only
                // marked handled.
                rowAttachment = attachmentResponse.Tables["AttachmentResponse"].Rows[i];
                requestIDs.Add(new Guid(rowAttachment["RequestID"].ToString()));
            }

            //register file responses for errors on sent attachments
            var sentAttachmentView = new DataView(sentAttachments.Tables[0]);
            // Error responses are read a second time to find errors for sent attachments, matched
            // by RequestID in the separately fetched sent-attachment set.
            for (var i = 0; i < errorResponse.Tables["ErrorResponse"].Rows.Count; i++)
            {
                rowError = errorResponse.Tables["ErrorResponse"].Rows[i];
                sentAttachmentView.RowFilter = "RequestID = '" + rowError["RequestID"] + "'";
                if (sentAttachmentView.Count > 0)
                {
                    // Here the error code is converted to a number, so "002" becomes 2, whereas
                    // the claim branch above compares it as a string.
                    var errorCode = Convert.ToInt32(rowError["ErrorCode"]);
                    var requestID = new Guid(sentAttachmentView[0]["RequestID"].ToString());

                    var fileController = new BusinessLogic.Controllers.FileController();
                    fileController.SetTransactionContext(transactionObj);
                    // The file response is registered against the claim message id stored on the
                    // sent-attachment row.
                    fileController.RegisterFKFileItemResponse(requestID,
                        int.Parse(sentAttachmentView[0]["SeClaimMessage_SeClaimMessageID"].ToString()), errorCode);

                    // An error that also matched a claim above is added to requestIDs a second
                    // time.
                    requestIDs.Add(requestID);
                }
            }

            try
            {
                // Both branches open one connection and transaction. With claim changes,
                // UpdateSeClaimMessageTable_V4 runs before the handled marks, so claim updates and
                // handled marks commit or roll back together.
                if (seClaimMessage.HasChanges())
                {
                    //ofcourse we want to save the message-updates as well..
                    connectionObj = new SqlConnection(LoginInfo.ConnectionString);
                    connectionObj.Open();
                    transactionObj = connectionObj.BeginTransaction();
                    UpdateSeClaimMessageTable_V4(ref connectionObj, ref transactionObj, ref seClaimMessage);
                    rU.SaveHandledFKResponseMessages_V3(ref connectionObj, ref transactionObj, requestIDs);
                    transactionObj.Commit();
                }
                else
                {
                    //just save the handled messages...
                    connectionObj = new SqlConnection(LoginInfo.ConnectionString);
                    connectionObj.Open();
                    transactionObj = connectionObj.BeginTransaction();
                    rU.SaveHandledFKResponseMessages_V3(ref connectionObj, ref transactionObj, requestIDs);
                    transactionObj.Commit();
                }

                // The returned DataSet is the one updated in memory above.
                return seClaimMessage;
            }
            catch (Exception error)
            {
                // Rollback runs only if BeginTransaction was reached, and the caught exception is
                // rethrown; the finally block disposes the connection either way.
                transactionObj?.Rollback();
                throw error;
            }
            finally
            {
                connectionObj?.Dispose();
            }
        }

        /// <summary>
        /// Sent attachments are fetched with Guid.Empty as the request id argument.
        /// </summary>
        DataSet GetSentAttachments_V4(int businessID)
        {
            return GetSentAttachements_V4(businessID, Guid.Empty);
        }

        DataSet GetAttachmentResponse_V4(int businessID)
        {
            return GetAttachmentResponse_V4(businessID, Guid.Empty);
        }

        /// <summary>
        /// The fetcher is asked for the business's sent attachments under the Error response type.
        /// </summary>
        DataSet GetSentAttachements_V4(int businessID, Guid guid)
        {
            var oR = new TandenFetcher();
            oR.LoginInfo = LoginInfo;
            return oR.GetSentAttachementsByBusinessID_V3(businessID, Main.FKResoponseType.Error);
        }

        /// <summary>
        /// Builds an AttachmentResponse table of RequestID and ReceivedTime from the business's
        /// stored SendAttachmentResponse messages, with guid passed on to the fetcher.
        /// </summary>
        DataSet GetAttachmentResponse_V4(int businessID, Guid guid)
        {
            TandenV4.SendAttachmentResponse2Type SendAttachmentResponse;
            var rD = new TandenFetcher();
            rD.LoginInfo = LoginInfo;

            var resultA = rD.GetUnhandeledMessagesByBusinessID_V3(businessID, Main.FKResoponseType.SendAttachmentResponse,
                guid);
            var MemStream = default(System.IO.MemoryStream);
            object FKRespAD = null;
            TandenV4.GetMessageResponseType FKResultAD = null;
            var dataA = new DataSet();
            // The table is built by hand with two typed columns, so callers get the same shape
            // even when no message qualifies.
            dataA.Tables.Add(new DataTable("AttachmentResponse"));
            DataRow rowA = null;
            dataA.Tables["AttachmentResponse"].Columns.Add("RequestID", typeof (Guid));
            dataA.Tables["AttachmentResponse"].Columns.Add("ReceivedTime", typeof (DateTime));

            for (var i = 0; i < resultA.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                rowA = null;

                var FKRespSerializerA = new System.Xml.Serialization.XmlSerializer(typeof (TandenV4.GetMessageResponseType));
                // Each stored message's XMLMessage bytes are binary-deserialized with
                // BusinessLogicSerializationBinder set as the binder.
                var formatterA = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                formatterA.Binder = new BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                MemStream =
                    new System.IO.MemoryStream((byte[]) resultA.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                FKRespAD = formatterA.Deserialize(MemStream);
                // Messages stored by older versions are upgraded step by step: a TandenV2 object
                // is converted to TandenV3, and a TandenV3 object to TandenV4. All three therefore
                // end as a TandenV4 GetMessageResponseType, and anything else is cast directly.
                if (FKRespAD.GetType() == typeof (TandenV2.GetMessageResponseType))
                    FKRespAD = (TandenV3.GetMessageResponseType) (TandenV2.GetMessageResponseType) FKRespAD;
                if (FKRespAD.GetType() == typeof (TandenV3.GetMessageResponseType))
                    FKResultAD = (TandenV4.GetMessageResponseType) (TandenV3.GetMessageResponseType) FKRespAD;
                else FKResultAD = (TandenV4.GetMessageResponseType) FKRespAD;

                // Item is taken to be a SendAttachmentResponse2Type; any other item type throws
                // InvalidCastException and ends the whole call.
                SendAttachmentResponse = (TandenV4.SendAttachmentResponse2Type) FKResultAD.Item;
                MemStream.Close();
                // A message whose requestid equals Guid.Empty.ToString() adds no row; a string
                // that is not a Guid would make the Guid constructor throw FormatException.
                if (SendAttachmentResponse.requestid != Guid.Empty.ToString())
                {
                    rowA = dataA.Tables["AttachmentResponse"].NewRow();
                    rowA["RequestID"] = new Guid(SendAttachmentResponse.requestid);

                    // ReceivedTime is unboxed straight to DateTime, so the column must hold a
                    // DateTime value.
                    rowA["ReceivedTime"] = (DateTime) resultA.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];

                    dataA.Tables["AttachmentResponse"].Rows.Add(rowA);
                }
            } //For varje fkrespmessage
            return dataA;
        }

        #region handlefkmessages
        /// <summary>
        /// Method for handling FK Response Messages
        /// </summary>
        /// <param name="requestID">the requestid to retrieve the message for handling</param>
        /// <returns>result of the facade-querydataset</returns>
        public virtual DataSet ProcessClaimResponses_V4(int businessID, string clinicID, Guid requestID)
        {
            // Follows the same flow as the overload above, but every response fetch is narrowed to
            // requestID. Attachment responses are applied to their claims and registered in their
            // own committed transaction, and no pass is made over sent attachments.
            var rQ = new TandenFetcher {LoginInfo = LoginInfo};
            var rU = new TandenModifier {LoginInfo = LoginInfo};
            SqlTransaction transactionObj = null;
            SqlConnection connectionObj = null;

            //new Ticket 12261  fetch all unhandled responses in one call..
            var submitClaimResult = GetSubmitClaimResponse_V4(businessID, requestID);
            // Claim rows still come from the whole clinic, so a response whose claim belongs
            // elsewhere finds no row and is left unhandled.
            var seClaimMessage = GetUnHandledClaimMessageByClinicID_V4(clinicID);
            var assessmentClaimResult = GetPreAssessmentClaimResponse_V4(businessID, requestID);
            var assessmentSTBResult = GetPreAssessmentSTBResponse_V4(businessID, requestID);
            var errorResult = GetErrorResponse_V4(businessID, requestID);
            var attachmentResponse = GetAttachmentResponse_V4(businessID, requestID);
            var claim = new DataView(seClaimMessage.Tables["SeClaimMessage"]);
            var treatment = new DataView(seClaimMessage.Tables["SeClaimMessagetreatments"]);
            var claimItemResult = new DataView(submitClaimResult.Tables["ItemResult"]);
            var assessmentClaimItemResult = new DataView(assessmentClaimResult.Tables["ItemResult"]);
            var claimCommentary = new DataView(submitClaimResult.Tables["CommentaryDetail"]);
            var assessmentClaimCommentary = new DataView(assessmentClaimResult.Tables["CommentaryDetail"]);
            var assessmentSTBCommentary = new DataView(assessmentSTBResult.Tables["CommentaryDetail"]);
            DataRow row;
            DataRow rowAttachment = null;
            var requestIDs = new List<Guid>();

            //handle claimmessages
            for (var i = 0; i < submitClaimResult.Tables["ClaimResponse"].Rows.Count; i++)
            {
                row = submitClaimResult.Tables["ClaimResponse"].Rows[i];
                claim.RowFilter =
                    "RequestID = '" + row["RequestID"] + "'";
                claimItemResult.RowFilter = "RequestID = '" + row["RequestID"] + "'";
                claimCommentary.RowFilter = "RequestID = '" + row["RequestID"] + "'";
                if (claim.Count > 0)
                {
                    if (
                        General.Functions.NotDBNullInt(claim[0]["FKResponse"]) !=
                        (int) Main.FKResponseResultType.Ok)
                    {
                        claim[0]["ClaimID"] = row["ClaimID"];
                        claim[0]["FKResponse"] = GetFKResponseResultType_V4(row["ClaimStatus"].ToString());
                        claim[0]["FKResponseDate"] = row["ReceivedTime"];
                        claim[0]["FKResponseMessage"] = "";
                        if (row["ClaimAmount"] != DBNull.Value)
                        {
                            claim[0]["ClaimAmountResult"] = row["ClaimAmount"];
                        }
                        treatment.RowFilter = "SEClaimMessage_ID = " + claim[0]["SEClaimMessageID"];
                        claim[0]["Submitted"] = 1;
                        if (claim[0]["SubmittedDate"] == DBNull.Value)
                        {
                            claim[0]["SubmittedDate"] = row["ReceivedTime"];
                        }
                        for (var j = 0; j < treatment.Count; j++)
                        {
                            treatment[j]["SubmitResult"] = "A";
                            treatment[j]["SubmitResultComment"] = "";
                        }

                        for (var j = 0; j < claimItemResult.Count; j++)
                        {
                            treatment.RowFilter = "SEClaimMessage_ID = " + claim[0]["SeClaimMessageID"] +
                                                  " and ItemID = " + claimItemResult[j]["ItemID"];
                            if (treatment.Count > 0)
                            {
                                treatment[0]["SubmitResult"] = claimItemResult[j]["ItemStatus"];
                                treatment[0]["SubmitResultComment"] += General.Functions.NotDBNullString(
                                    claimItemResult[j]["ReimbursementComment"]);
                            }
                        }
                    }
                    if (claimCommentary.Count > 0)
                    {
                        for (var j = 0; j < claimCommentary.Count; j++)
                            claim[0]["FKResponseCommentary"] +=
                                claimCommentary[j]["Commentary"] + Environment.NewLine;
                    }

                    requestIDs.Add(new Guid(row["RequestID"].ToString()));
                }
            }
            //for each claimresponse

            //handle preassessmentclaimRRmessages

            for (var i = 0; i < assessmentClaimResult.Tables["PreAssessmentClaimResponse"].Rows.Count; i++)
            {
                row = assessmentClaimResult.Tables["PreAssessmentClaimResponse"].Rows[i];

                claim.RowFilter =
                    "RequestID = '" + row["RequestID"] + "'";
                assessmentClaimItemResult.RowFilter = "RequestID = '" + row["RequestID"] + "'";
                assessmentClaimCommentary.RowFilter = "RequestID = '" + row["RequestID"] + "'";
                if (claim.Count > 0)
                {
                    if (assessmentClaimItemResult.Count > 0)
                    {
                        treatment.RowFilter = "SEClaimMessage_ID = " + claim[0]["SEClaimMessageID"];
                        if (General.Functions.NotDBNullInt(claim[0]["FKResponse"]) !=
                            (int) Main.FKResponseResultType.Ok)
                        {
                            claim[0]["ClaimID"] = row["ClaimID"];
                            claim[0]["FKResponse"] = GetFKResponseResultType_V4(row["ClaimStatus"].ToString());
                            claim[0]["FKResponseDate"] = row["ReceivedTime"];
                            claim[0]["Submitted"] = 1;
                            if (claim[0]["SubmittedDate"] == DBNull.Value)
                            {
                                claim[0]["SubmittedDate"] = row["ReceivedTime"];
                            }

                            for (var j = 0; j < assessmentClaimItemResult.Count; j++)
                            {
                                treatment.RowFilter = "SEClaimMessage_ID = " + claim[0]["SeClaimMessageID"] +
                                                      " and ItemID = " + assessmentClaimItemResult[j]["ItemID"];
                                if (treatment.Count > 0)
                                {
                                    treatment[0]["SubmitResult"] = assessmentClaimItemResult[j]["ItemStatus"];
                                    treatment[0]["SubmitResultComment"] += General.Functions.NotDBNullString(
                                        assessmentClaimItemResult[j]["ReimbursementComment"]);
                                }
                            }
                        }
                    }
                    if (assessmentClaimCommentary.Count > 0)
                    {
                        for (var j = 0; j < assessmentClaimCommentary.Count; j++)
                            claim[0]["FKResponseCommentary"] +=
                                assessmentClaimCommentary[j]["Commentary"] + Environment.NewLine;
                    }
                    requestIDs.Add(new Guid(row["RequestID"].ToString()));
                }
            }
            //for each ClaimRRMessage

            //handle preassessmentstb
            for (var i = 0; i < assessmentSTBResult.Tables["PreAssessmentSTBResponse"].Rows.Count; i++)
            {
                row = assessmentSTBResult.Tables["PreAssessmentSTBResponse"].Rows[i];
                claim.RowFilter =
                    "RequestID = '" + row["RequestID"] + "'";
                assessmentSTBCommentary.RowFilter = "RequestID = '" + row["RequestID"] + "'";
                if (claim.Count > 0)
                {
                    if (
                        General.Functions.NotDBNullInt(claim[0]["FKResponse"]) !=
                        (int) Main.FKResponseResultType.Ok)
                    {
                        claim[0]["ClaimID"] = row["PatientSTBId"];
                        claim[0]["FKResponse"] = GetFKResponseResultType_V4(row["PatientSTBStatus"].ToString());
                        claim[0]["FKResponseDate"] = row["ReceivedTime"];
                        claim[0]["Submitted"] = 1;
                        if (claim[0]["SubmittedDate"] == DBNull.Value)
                        {
                            claim[0]["SubmittedDate"] = row["ReceivedTime"];
                        }
                    }
                    if (assessmentSTBCommentary.Count > 0)
                    {
                        for (var j = 0; j < assessmentSTBCommentary.Count; j++)
                            claim[0]["FKResponseCommentary"] +=
                                assessmentSTBCommentary[j]["Commentary"] + Environment.NewLine;
                    }

                    requestIDs.Add(new Guid(row["RequestID"].ToString()));
                }
            }
            //for each pre stb

            //handle errors
            for (var i = 0; i < errorResult.Tables["ErrorResponse"].Rows.Count; i++)
            {
                row = errorResult.Tables["ErrorResponse"].Rows[i];
                claim.RowFilter = "RequestID = '" + row["RequestID"] + "'";

                if (claim.Count > 0)
                {
                    treatment.RowFilter = "SeClaimMessage_ID = " + claim[0]["SeClaimMessageID"];
                    if (General.Functions.NotDBNullInt(claim[0]["FKResponse"]) !=
                        (int) Main.FKResponseResultType.Ok)
                    {
                        claim[0]["FkResponseMessage"] = row["ErrorText"];
                        claim[0]["FKResponse"] = Main.FKResponseResultType.NotOk;
                        claim[0]["FKResponseDate"] = row["ReceivedTime"];
                        var errorCode = General.Functions.NotDBNullString(row["ErrorCode"]);
                        if (errorCode == "002")
                        {
                            claim[0]["Submitted"] = 0;
                            claim[0]["SubmittedDate"] = DBNull.Value;
                            claim[0]["FKResponseDate"] = row["ReceivedTime"];
                            claim[0]["FKResponse"] = Main.FKResponseResultType.TechnicalError;
                        }
                        if (errorCode == "004")
                        {
                            claim[0]["FKResponse"] = Main.FKResponseResultType.FKInternalError;
                        }


                        for (var j = 0; j < treatment.Count; j++)
                        {
                            treatment[j]["SubmitResult"] = "D";
                            treatment[j]["SubmitResultComment"] = row["ErrorText"];
                        }
                    }
                    requestIDs.Add(new Guid(row["RequestID"].ToString()));
                }
            }

            //handle attachment responses
            for (var i = 0; i < attachmentResponse.Tables["AttachmentResponse"].Rows.Count; i++)
            {
                rowAttachment = attachmentResponse.Tables["AttachmentResponse"].Rows[i];

                // Each attachment response is matched to a claim by RequestID; unmatched ones are
                // not marked handled.
                claim.RowFilter = "RequestID = '" + rowAttachment["RequestID"] + "'";

                if (claim.Count > 0)
                {
                    treatment.RowFilter = "SeClaimMessage_ID = " + claim[0]["SeClaimMessageID"];
                    // A claim not yet Ok is set to NotOk with the response's ReceivedTime, and all
                    // its treatments are rejected with "D" and the fixed comment.
                    if (General.Functions.NotDBNullInt(claim[0]["FKResponse"]) !=
                        (int) Main.FKResponseResultType.Ok)
                    {
                        claim[0]["FKResponse"] = Main.FKResponseResultType.NotOk;
                        claim[0]["FKResponseDate"] = rowAttachment["ReceivedTime"];
                        for (var j = 0; j < treatment.Count; j++)
                        {
                            treatment[j]["SubmitResult"] = "D";
                            treatment[j]["SubmitResultComment"] = "Error in ProcessClaim";
                        }
                    }
                    var attachmentRequestID = new Guid(rowAttachment["RequestID"].ToString());

                    // The file response is registered in its own connection and transaction,
                    // committed at once, so it stays saved even if the final save later rolls
                    // back.
                    connectionObj = new SqlConnection(LoginInfo.ConnectionString);
                    connectionObj.Open();
                    transactionObj = connectionObj.BeginTransaction();

                    var fileController = new BusinessLogic.Controllers.FileController();
                    fileController.SetTransactionContext(transactionObj);
                    fileController.RegisterFKFileItemResponse(attachmentRequestID,
                        int.Parse(claim[0]["SeClaimMessageID"].ToString()), 2, 1000);
                    transactionObj.Commit();
                    connectionObj.Dispose();
                    // transactionObj is cleared after the commit so the catch at the end cannot
                    // roll back this committed transaction; the next match or the final save opens
                    // a new connection.
                    transactionObj = null;

                    requestIDs.Add(attachmentRequestID);
                }
            }

            try
            {
                // As in the first overload, claim updates and handled marks share one transaction.
                if (seClaimMessage.HasChanges())
                {
                    //ofcourse we want to save the message-updates as well..
                    connectionObj = new SqlConnection(LoginInfo.ConnectionString);
                    connectionObj.Open();
                    transactionObj = connectionObj.BeginTransaction();
                    UpdateSeClaimMessageTable_V4(ref connectionObj, ref transactionObj, ref seClaimMessage);

                    rU.SaveHandledFKResponseMessages_V3(ref connectionObj, ref transactionObj, requestIDs);
                    transactionObj.Commit();
                }
                else
                {
                    //just save the handled messages...
                    connectionObj = new SqlConnection(LoginInfo.ConnectionString);
                    connectionObj.Open();
                    transactionObj = connectionObj.BeginTransaction();
                    rU.SaveHandledFKResponseMessages_V3(ref connectionObj, ref transactionObj, requestIDs);
                    transactionObj.Commit();
                }

                return seClaimMessage;
            }
            catch (Exception error)
            {
                transactionObj?.Rollback();
                throw error;
            }
            finally
            {
                connectionObj?.Dispose();
            }
        }
        #endregion

        /// <summary>
        /// Maps a status code to the stored FKResponse value after trimming and upper-casing, so "
        /// a " becomes "A" and gives Ok. Callers pass ToString() of row values, so DBNull arrives
        /// as an empty string and gives Undefined; a null argument would throw
        /// NullReferenceException at Trim.
        /// </summary>
        private Int16 GetFKResponseResultType_V4(string s)
        {
            //0 = Invalid/undefined responsestate
            switch (s.Trim().ToUpper())
            {
                // Letter and digit forms share results: "A" and "1" both give Ok, and "D" and "2"
                // both give NotOk.
                case "A":
                case "1":
                    //1 = Klar
                    return (int) Main.FKResponseResultType.Ok;
                case "D":
                case "2":
                    //2 = Avvisad
                    return (int) Main.FKResponseResultType.NotOk;
                // "3" returns the plain number 3 rather than a named FKResponseResultType member.
                case "3":
                    return 3;
                case "P":
                    //5 = Publicerad
                    return (int) Main.FKResponseResultType.Published;
                case "M":
                    //4 = Makulerad
                    return (int) Main.FKResponseResultType.Makulated;
                case "S":
                    //6 = Status saknas
                    return (int) Main.FKResponseResultType.NoStatusFound;
                // Unknown codes, including the empty string, give Undefined.
                default:
                    return (int) Main.FKResponseResultType.Undefined;
            }
        }

        /// <summary>
        /// Method for handling test round trip ('Time-Out')
        /// </summary>
        /// <param name="organizationNo">organization ssn of the dentist</param>
        /// <param name="strUserSSN">employee ssn of the dentist</param>
        /// <param name="businessID">businessID</param>
        /// <returns>the request id of the test round trip</returns>
        public virtual Guid TandenTestRoundTrip_V4(string strUserSSN, int businessID,
            string organizationNo, string clinicID, string dentistID)
        {
            // Sends a test round-trip request and returns the request id from the reply. A failed
            // VerifyData_V4 check returns Guid.Empty before any service call, and null or error
            // replies throw OpusException.
            DataSet ds = new DataSet();
            General.OpusException oEx = null;
            TandenV4.ResponseType result = null;
            TandenV4.TestRoundTripRequestType request;
            TandenV4.TandenService ws;
            //Verify data before anything else..
            if (!VerifyData_V4(organizationNo, strUserSSN, clinicID, dentistID)) return Guid.Empty;


            try
            {
                request = new TandenV4.TestRoundTripRequestType();
                // This call uses WSDefaultTimeout, whereas the claim requests use
                // WSCriticalTimeout.
                ws = new TandenV4.TandenService(UrlEndpoint, WSDefaultTimeout);

                ws.ClientCertificates.Add(GetTandenCertificate_V4(businessID));
                // Each test gets a new request id.
                request.requestid = Guid.NewGuid().ToString();
                request.productname = _productname;
                request.versionnumber = _productVersion;
                // Dashes and spaces are stripped from the organization number; only dashes are
                // stripped from the user id.
                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.clinicid = clinicID;
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");
                request.shsinvokedinterface = TandenV4.RequestTypeShsinvokedinterface.TestRoundTrip.ToString();

                result = ws.FKTVTestRoundTrip(request);
            }
            catch (Exception error)
            {
                General.OpusException soapError = null;
                // The exception mapping matches the other requests, with exact type checks:
                // network errors and SOAP faults are wrapped, an OpusException passes through, and
                // anything else is wrapped with its message.
                if (error.GetType() == typeof (WebException))
                {
                    soapError = new General.OpusException("An error occured while trying to access the network",
                        General.OpusExceptionType.ServerGeneral, error);
                }
                else if (error.GetType() == typeof (SoapException))
                {
                    var exception = (SoapException) error;
                    soapError = new General.OpusException(exception.Detail.InnerText,
                        General.OpusExceptionType.ServerGeneral, exception);
                }
                else if (error.GetType() == typeof (General.OpusException))
                    soapError = (General.OpusException) error;
                else soapError = new General.OpusException(error.Message, General.OpusExceptionType.ServerGeneral, error);

                throw soapError;
            }

            // Check Result
            if (result == null)
                oEx = new General.OpusException("The webservice returned null-value!",
                    General.OpusExceptionType.WebService);
            else if (result.GetType() == typeof (TandenV4.ErrorResponseType))
                oEx = GetOpusException_V4((TandenV4.ErrorResponseType) result, true);

            // Check oEx
            if (oEx != null)
                throw oEx;

            // Any reply that is neither null nor an ErrorResponseType is accepted, and the
            // requestid it reports is returned as a Guid.
            return new Guid(result.requestid);
        }
    }
}
