/*
 * Reconciles incoming dental responses with locally stored contract and claim messages and then
 * saves the results. Each public method loads stored response rows and the clinic's local messages
 * into DataSets. It matches them by RequestID through DataViews and edits status, dates,
 * commentary and per-item results in memory. At the end it opens one connection and transaction to
 * save the changed rows, and marks the consumed response RequestIDs as handled, so both commit or
 * roll back together. Private helpers fetch sent attachments and decode stored attachment-response
 * payloads into a small table that the claim methods read.
 */
#region

using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Net.Mail;
using System.Runtime.Serialization.Formatters.Binary;
using System.Web;
using System.Xml.Serialization;
using Ionic.Zip;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Helpers;
using OPUS.DataAccess.Dental.TandenV5;
using OPUS.General;
using OPUS.Main;

#endregion



namespace OPUS.DataAccess.Dental
{
    #region public class TandenFacade : Base

    public partial class TandenFacade : Base
        {
            #region V5
            #region Methods
            /// <summary>
            /// Matches contract responses and error responses for a business against the clinic's
            /// stored contract messages. It updates the matching rows in place, then persists the
            /// contract dataset and the list of handled responses in one transaction. Returns the
            /// same contract dataset that the loops edited.
            /// </summary>
            public DataSet ProcessDentalCareContractResponses_V5(int businessID, string clinicID)
            {
                TandenFetcher atb = new TandenFetcher { LoginInfo = LoginInfo };
                TandenModifier atm = new TandenModifier { LoginInfo = LoginInfo };

                SqlTransaction trans = null;
                SqlConnection conn = null;
                List<short> list = new List<short> { -1 };

                // The ContractResponse and CommentaryDetails tables of this dataset are both keyed
                // by RequestID, which is the only link to the local contract messages.
                DataSet dsContractMessages = GetDentalCareContractResponse_V5(businessID);
            
            #region Fetch et contract
            // Holds the SeDentalCareContract and SeDentalCareContractMessage tables. The views
            // below write straight into these rows, so HasChanges later reflects every assignment
            // made in the loops.
            DataSet dsContractDetails = GetDentalCareContractsByClinicID_V5(clinicID, list);

            #endregion

            DataSet dsErrors = GetErrorResponse_V5(businessID);

                // A RowFilter only changes which rows a view exposes at index 0 and up. Writes
                // through the view land on the underlying table rows.
                DataView dvFKMessages = new DataView(dsContractDetails.Tables["SeDentalCareContract"]);
                DataView dvContractMessages = new DataView(dsContractDetails.Tables["SeDentalCareContractMessage"]);
                DataView dvCommentaryResponse = new DataView(dsContractMessages.Tables["CommentaryDetails"]);
                
                DataRow drError = null;
                // Gathers the RequestID of every response that matched a local message. It is
                // written in the same transaction as the row updates, so a rollback leaves these
                // responses unmarked as well.
                List<Guid> handledRequestIDs = new List<Guid>();
                for (int i = 0; i < dsContractMessages.Tables["ContractResponse"].Rows.Count; i++)
                {
                    drError = dsContractMessages.Tables["ContractResponse"].Rows[i];
                    // Both views are re-filtered on every iteration, so index 0 always refers to
                    // the message for the current response row.
                    dvContractMessages.RowFilter = " RequestID = '" + drError["RequestID"] + "'";
                    dvCommentaryResponse.RowFilter = " RequestID = '" + drError["RequestID"] + "'";
                    // A response with no matching local message is neither applied nor added to
                    // handledRequestIDs.
                    if (dvContractMessages.Count > 0)
                    {
                        // Status fields are overwritten only while the message is not yet OK or is
                        // still set to manual handling. A message that already has an OK response
                        // keeps its first values if another response for the same RequestID
                        // arrives.
                        if (Functions.NotDBNullInt(dvContractMessages[0]["ReceivedStatus"]) != (int)FKResponseResultType.OK || Functions.NotDBNullInt(dvContractMessages[0]["RfrStatus"]) == (int)FKRfrStatus.ManualHandling)
                        {
                            // Finds the parent contract row by the message's foreign key plus its
                            // own message ID. Index 0 is read without a count check, so the parent
                            // contract row must be loaded in dsContractDetails.
                            dvFKMessages.RowFilter = " SeDentalCareContractID = " + dvContractMessages[0]["SeDentalCareContract_ID"] + " AND SeDentalCareContractMessageID = " + dvContractMessages[0]["SeDentalCareContractMessageID"];
                            dvFKMessages[0]["DentalCareContractID"] = drError["ContractID"];
                            dvContractMessages[0]["ReceivedStatus"] = (int)FKResponseResultType.OK;
                            dvContractMessages[0]["ReceivedDate"] = drError["ReceivedTime"];
                            // Clearing ResponseMessage stops error text from an earlier failed
                            // attempt from staying beside an OK status.
                            dvContractMessages[0]["ResponseMessage"] = "";
                            dvContractMessages[0]["ATBResponse"] = drError["AtbUsageTotal"];
                            dvContractMessages[0]["RfrStatus"] = drError["RfrStatus"];
                            dvContractMessages[0]["RfrID"] = drError["RfrId"];
                        }

                        // Commentary is appended even when the status guard above skipped the
                        // update. Appending to DBNull yields only the new text because DBNull
                        // converts to an empty string, while existing text "A\r\n" plus rows "B"
                        // and "C" becomes "A\r\nB\r\nC\r\n".
                        if (dvCommentaryResponse.Count > 0)
                        {
                            for (int j = 0; j < dvCommentaryResponse.Count; j++)
                            {
                                dvContractMessages[0]["FKResponseCommentary"] += dvCommentaryResponse[j]["Commentary"] + Environment.NewLine;
                            }
                        }
                        // The RequestID is parsed through its string form, and a value that is not
                        // a Guid throws FormatException. These loops run before the try block, so
                        // such a failure leaves the database untouched.
                        handledRequestIDs.Add(new Guid(drError["RequestID"].ToString()));
                    }
                }

                drError = null;
                // Errors are applied after the positive responses. If one RequestID has both kinds
                // in a single run, the first loop has already set OK, so the guard below skips the
                // error, although that RequestID is already in handledRequestIDs.
                for (int i = 0; i < dsErrors.Tables["ErrorResponse"].Rows.Count; i++)
                {
                    drError = dsErrors.Tables["ErrorResponse"].Rows[i];
                    dvContractMessages.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    // Unlike the first loop, an error's RequestID is recorded only when it
                    // actually changed the message status.
                    if (dvContractMessages.Count > 0 && Functions.NotDBNullInt(dvContractMessages[0]["ReceivedStatus"]) != (int)FKResponseResultType.OK)
                    {
                        dvContractMessages[0]["ResponseMessage"] = drError["ErrorText"];
                        dvContractMessages[0]["ReceivedStatus"] = FKResponseResultType.NotOk;
                        dvContractMessages[0]["ReceivedDate"] = drError["ReceivedTime"];
                        handledRequestIDs.Add(new Guid(drError["RequestID"].ToString()));
                    }
                }

                try
                {
                    // HasChanges decides only whether the contract rows are saved. Both branches
                    // still mark the handled responses so they are not consumed again.
                    if (dsContractDetails.HasChanges())
                    {
                        conn = new SqlConnection(LoginInfo.ConnectionString);
                        conn.Open();
                        trans = conn.BeginTransaction();
                        // The connection and transaction are passed by ref to both calls, so the
                        // contract save and the handled marking share one unit of work.
                        SaveDentalCareContract_V5(dsContractDetails, ref trans, ref conn);
                        atm.SaveHandledFKResponseMessages_V3(ref conn, ref trans, handledRequestIDs);
                        trans.Commit();
                    }
                    else
                    {
                        conn = new SqlConnection(LoginInfo.ConnectionString);
                        conn.Open();
                        trans = conn.BeginTransaction();
                        atm.SaveHandledFKResponseMessages_V3(ref conn, ref trans, handledRequestIDs);
                        trans.Commit();
                    }
                    // Returning from inside try still runs the finally block, so the connection is
                    // closed on success too.
                    return dsContractDetails;
                }
                catch (Exception e)
                {
                    // trans stays null when opening the connection fails before BeginTransaction,
                    // so Rollback is called only when a transaction exists.
                    if (trans != null)
                    {
                        trans.Rollback();
                    }
                    throw e;
                }
                finally
                {
                    // Closes the connection on every path, whether commit, rollback or an
                    // exception before the transaction started.
                    if (conn != null)
                    {
                        conn.Close();
                    }
                }
            }


            /// <summary>
            /// Delegates to the two-argument overload with Guid.Empty as the request argument.
            /// </summary>
            private DataSet GetSentAttachments_V5(int businessID)
            {
                return GetSentAttachments_V5(businessID, Guid.Empty);
            }

            /// <summary>
            /// Fetches the business's sent attachments with response type Error. Callers read
            /// Tables[0] and filter it by RequestID, then read SeClaimMessage_SeClaimMessageID from
            /// the match.
            /// </summary>
            private DataSet GetSentAttachments_V5(int businessID, Guid guid)
            {
                TandenFetcher atb = new TandenFetcher { LoginInfo = LoginInfo };
                return atb.GetSentAttachementsByBusinessID_V3(businessID, FKResoponseType.Error);
            }

            /// <summary>
            /// Delegates to the two-argument overload with Guid.Empty as the request argument.
            /// </summary>
            private DataSet GetAttachmentResponse_V5(int businessID)
            {
                return GetAttachmentResponse_V5(businessID, Guid.Empty);
            }

            /// <summary>
            /// Builds a one-table dataset named AttachmentResponse, with columns RequestID and
            /// ReceivedTime, from stored unhandled SendAttachmentResponse messages. These table and
            /// column names are exactly what both ProcessClaimResponses_V5 overloads read.
            /// </summary>
            private DataSet GetAttachmentResponse_V5(int businessID, Guid guid)
            {
                TandenFetcher atb = new TandenFetcher { LoginInfo = LoginInfo };
                MemoryStream sqlCmdMS = null;
                SendAttachmentResponse2Type attachmentResponse = null;
                var ser = new XmlSerializer(typeof(GetMessageResponseType));
                object obj = null;
                // The Binder on a BinaryFormatter decides which types the serialized type names
                // resolve to during Deserialize.
                BinaryFormatter formatter = new BinaryFormatter { Binder = new BusinessLogicSerializationBinder() };
                // The guid argument is passed on so that the three-argument claim method narrows
                // the fetch to a single request.
                DataSet ds = atb.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.SendAttachmentResponse, guid);
                DataSet dsFKErrors = new DataSet();

                dsFKErrors.Tables.Add(new DataTable("AttachmentResponse"));

                DataRow drFKError = null; dsFKErrors.Tables["AttachmentResponse"].Columns.Add("RequestID", typeof(Guid));
                dsFKErrors.Tables["AttachmentResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

                for (int i = 0; i < ds.Tables["SeFKResponseMessage"].Rows.Count; i++)
                {
                    drFKError = null;
                    // XMLMessage is read as a byte array and fed to the BinaryFormatter, not
                    // parsed as XML text.
                    sqlCmdMS = new MemoryStream((byte[])ds.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                    obj = formatter.Deserialize(sqlCmdMS);
                    // GetMessageResponseType_V5 unwraps the deserialized object. The direct cast
                    // throws InvalidCastException if its Item holds a type other than
                    // SendAttachmentResponse2Type.
                    attachmentResponse = (SendAttachmentResponse2Type)(GetMessageResponseType_V5(obj)).Item;
                    sqlCmdMS.Close();
                    // A response whose request id is the empty Guid gets no row, so it can never
                    // match a claim message.
                    if (attachmentResponse.requestid != Guid.Empty.ToString())
                    {
                        drFKError = dsFKErrors.Tables["AttachmentResponse"].NewRow();
                        drFKError["RequestID"] = new Guid(attachmentResponse.requestid);
                        // The received time comes from the stored message row, not from the
                        // deserialized payload.
                        drFKError["ReceivedTime"] = (DateTime) ds.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                        dsFKErrors.Tables["AttachmentResponse"].Rows.Add(drFKError);
                    }
                }
                return dsFKErrors;
            }

            #endregion Methods
            #endregion

            /// <summary>
            /// Processes the responses for one requestID. It applies submit-claim, pre-assessment,
            /// STB, error and attachment responses to the clinic's unhandled claim messages in that
            /// order. It then saves the changed claim rows and the handled RequestIDs in one
            /// transaction and returns the edited claim dataset.
            /// </summary>
            public DataSet ProcessClaimResponses_V5(int businessID, string clinicID, Guid requestID)
            {
                TandenFetcher atb = new TandenFetcher { LoginInfo = LoginInfo };
                TandenModifier atm = new TandenModifier { LoginInfo = LoginInfo };

                SqlTransaction trans = null;
                SqlConnection conn = null;

                // Every response fetch below is limited to this business and requestID. The local
                // messages are fetched per clinic only and are narrowed by the RowFilters.
                DataSet dsClaimResponses = GetSubmitClaimResponse_V5(businessID, requestID);

                // Holds the SeClaimMessage and SeClaimMessagetreatments tables. All edits go into
                // this dataset, which is both saved and returned.
                DataSet dsFKMessages = GetUnHandledClaimMessageByClinicID_V5(clinicID);
                DataSet dsFKMessagesMessages = GetPreAssessmentClaimResponse_V5(businessID, requestID);
                DataSet dsClaimSTBResponses = GetPreAssessmentSTBResponse_V5(businessID, requestID);
                DataSet dsErrors = GetErrorResponse_V5(businessID, requestID);
                DataSet dsAttachmentResponses = GetAttachmentResponse_V5(businessID, requestID);

                DataView dvFKMessages = new DataView(dsFKMessages.Tables["SeClaimMessage"]);
                DataView dvFKITems = new DataView(dsFKMessages.Tables["SeClaimMessagetreatments"]);
                DataView dvSubmitTreatmentResponse = new DataView(dsClaimResponses.Tables["ItemResult"]);
                DataView dvPreAssessmentTreatmentResponse = new DataView(dsFKMessagesMessages.Tables["ItemResult"]);
                DataView dvSubmitCommentaryResponse = new DataView(dsClaimResponses.Tables["CommentaryDetail"]);
                DataView dvPreAssessmentCommentaryResponse = new DataView(dsFKMessagesMessages.Tables["CommentaryDetail"]);
                DataView dvStbCommentaryResponse = new DataView(dsClaimSTBResponses.Tables["CommentaryDetail"]);

                DataRow drError = null;
                List<Guid> handledRequestIDs = new List<Guid>();

            #region ClaimResponse
            // Submit-claim responses: a match sets the claim ID, status, dates and amount, then
            // rebuilds every item's result.
            for (int i = 0; i < dsClaimResponses.Tables["ClaimResponse"].Rows.Count; i++)
                {
                    drError = dsClaimResponses.Tables["ClaimResponse"].Rows[i];
                    dvFKMessages.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    dvSubmitTreatmentResponse.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    dvSubmitCommentaryResponse.RowFilter = "RequestID = '" + drError["RequestID"] + "'";

                    if (dvFKMessages.Count > 0)
                    {
                        // As in the other sections, an already OK message is never overwritten.
                        // The later error and attachment sections rely on this, so a positive
                        // response applied earlier in the same run wins.
                        if (Functions.NotDBNullInt(dvFKMessages[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                        {
                            dvFKMessages[0]["ClaimID"] = drError["ClaimID"];
                            // The textual ClaimStatus is turned into the stored result type by
                            // GetFKResponseResultType_V5.
                            dvFKMessages[0]["FKResponse"] = GetFKResponseResultType_V5(drError["ClaimStatus"].ToString());
                            dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                            dvFKMessages[0]["FKResponseMessage"] = "";
                            // A null ClaimAmount leaves any earlier ClaimAmountResult in place
                            // instead of clearing it.
                            if (drError["ClaimAmount"] != DBNull.Value)
                            {
                                dvFKMessages[0]["ClaimAmountResult"] = drError["ClaimAmount"];
                            }
                            dvFKITems.RowFilter = "SEClaimMessage_ID = " + dvFKMessages[0]["SEClaimMessageID"];
                            dvFKMessages[0]["Submitted"] = 1;
                            // SubmittedDate is set only when empty, so the first submission time
                            // survives later responses.
                            if (dvFKMessages[0]["SubmittedDate"] == DBNull.Value)
                            {
                                dvFKMessages[0]["SubmittedDate"] = drError["ReceivedTime"];
                            }
                            // Every item is first reset to "A" with an empty comment, and then the
                            // ItemResult rows override single items. For a message with items 10,
                            // 11 and 12 and one result (item 11, "D", "x"), items 10 and 12 end as
                            // "A" and item 11 ends as "D" with comment "x".
                            for (int j = 0; j < dvFKITems.Count; j++)
                            {
                                dvFKITems[j]["SubmitResult"] = "A";
                                dvFKITems[j]["SubmitResultComment"] = "";
                            }
                            for (int j = 0; j < dvSubmitTreatmentResponse.Count; j++)
                            {
                                // Narrows the item view to one ItemID. After the loop the view
                                // keeps the last item's filter, which is why each later section
                                // sets dvFKITems.RowFilter again before using it.
                                dvFKITems.RowFilter = "SEClaimMessage_ID = " + dvFKMessages[0]["SeClaimMessageID"] + " and ItemID = " + dvSubmitTreatmentResponse[j]["ItemID"];
                                if (dvFKITems.Count > 0)
                                {
                                    dvFKITems[0]["SubmitResult"] = dvSubmitTreatmentResponse[j]["ItemStatus"];
                                    // The comment was just reset to "", so it holds only this
                                    // response's text, unless the same ItemID appears twice in
                                    // ItemResult and the texts are concatenated.
                                    dvFKITems[0]["SubmitResultComment"] += Functions.NotDBNullString(dvSubmitTreatmentResponse[j]["ReimbursementComment"]);
                                }
                            }
                        }

                        // Commentary is appended whether or not the status guard above let the
                        // update run.
                        if (dvSubmitCommentaryResponse.Count > 0)
                        {
                            for (int j = 0; j < dvSubmitCommentaryResponse.Count; j++)
                            {
                                dvFKMessages[0]["FKResponseCommentary"] += dvSubmitCommentaryResponse[j]["Commentary"] + Environment.NewLine;
                            }
                        }
                        handledRequestIDs.Add(new Guid(drError["RequestID"].ToString()));
                    }
                }
                #endregion

            #region FkMessagesMessages
            // Pre-assessment responses are applied the same way, with fewer fields:
            // ClaimAmountResult and FKResponseMessage are not touched and items are not reset
            // first.
            for (int i = 0; i < dsFKMessagesMessages.Tables["PreAssessmentClaimResponse"].Rows.Count; i++)
                {
                    drError = dsFKMessagesMessages.Tables["PreAssessmentClaimResponse"].Rows[i];
                    dvFKMessages.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    dvPreAssessmentTreatmentResponse.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    dvPreAssessmentCommentaryResponse.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    if (dvFKMessages.Count > 0)
                    {
                        // A pre-assessment response with no ItemResult rows leaves the status
                        // untouched, but its commentary is still appended and its RequestID is
                        // still marked handled.
                        if (dvPreAssessmentTreatmentResponse.Count > 0 &&
                            Functions.NotDBNullInt(dvFKMessages[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                        {
                            dvFKITems.RowFilter = "SEClaimMessage_ID = " + dvFKMessages[0]["SEClaimMessageID"];
                            dvFKMessages[0]["ClaimID"] = drError["ClaimID"];
                            dvFKMessages[0]["FKResponse"] = GetFKResponseResultType_V5(drError["ClaimStatus"].ToString());
                            dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                            dvFKMessages[0]["Submitted"] = 1;
                            if (dvFKMessages[0]["SubmittedDate"] == DBNull.Value)
                            {
                                dvFKMessages[0]["SubmittedDate"] = drError["ReceivedTime"];
                            }
                            // Only items named in ItemResult change. Other items keep whatever
                            // SubmitResult they already had.
                            for (int j = 0; j < dvPreAssessmentTreatmentResponse.Count; j++)
                            {
                                dvFKITems.RowFilter = "SEClaimMessage_ID = " + dvFKMessages[0]["SeClaimMessageID"] + " and ItemID = " + dvPreAssessmentTreatmentResponse[j]["ItemID"];
                                if (dvFKITems.Count > 0)
                                {
                                    dvFKITems[0]["SubmitResult"] = dvPreAssessmentTreatmentResponse[j]["ItemStatus"];
                                    dvFKITems[0]["SubmitResultComment"] += Functions.NotDBNullString(dvPreAssessmentTreatmentResponse[j]["ReimbursementComment"]);
                                }
                            }
                        }
                        if (dvPreAssessmentCommentaryResponse.Count > 0)
                        {
                            for (int j = 0; j < dvPreAssessmentCommentaryResponse.Count; j++)
                            {
                                dvFKMessages[0]["FKResponseCommentary"] += dvPreAssessmentCommentaryResponse[j]["Commentary"] + Environment.NewLine;
                            }
                        }
                        handledRequestIDs.Add(new Guid(drError["RequestID"].ToString()));
                    }
                }
            #endregion

            #region FKMessagesSTB
            // STB responses store PatientSTBId in ClaimID and derive the status from
            // PatientSTBStatus. The items of the message are not changed.
            for (int i = 0; i < dsClaimSTBResponses.Tables["PreAssessmentSTBResponse"].Rows.Count; i++)
                {
                    drError = dsClaimSTBResponses.Tables["PreAssessmentSTBResponse"].Rows[i];
                    dvFKMessages.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    dvStbCommentaryResponse.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    if (dvFKMessages.Count > 0)
                    {
                        if (Functions.NotDBNullInt(dvFKMessages[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                        {
                            dvFKMessages[0]["ClaimID"] = drError["PatientSTBId"];
                            dvFKMessages[0]["FKResponse"] = GetFKResponseResultType_V5(drError["PatientSTBStatus"].ToString());
                            dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                            dvFKMessages[0]["Submitted"] = 1;
                            if (dvFKMessages[0]["SubmittedDate"] == DBNull.Value)
                            {
                                dvFKMessages[0]["SubmittedDate"] = drError["ReceivedTime"];
                            }
                        }
                        if (dvStbCommentaryResponse.Count > 0)
                        {
                            for (int j = 0; j < dvStbCommentaryResponse.Count; j++)
                            {
                                dvFKMessages[0]["FKResponseCommentary"] += dvStbCommentaryResponse[j]["Commentary"] + Environment.NewLine;
                            }
                        }
                        handledRequestIDs.Add(new Guid(drError["RequestID"].ToString()));
                    }
                }
                #endregion

            #region Error
            // Errors are applied after the three positive sections, so a message set to OK earlier
            // in this run keeps that status.
            drError = null;
                for (int i = 0; i < dsErrors.Tables["ErrorResponse"].Rows.Count; i++)
                {
                    drError = dsErrors.Tables["ErrorResponse"].Rows[i];
                    dvFKMessages.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    if (dvFKMessages.Count > 0)
                    {
                        // Filters to all items of the message before the guard, because a failed
                        // claim marks every item.
                        dvFKITems.RowFilter = "SeClaimMessage_ID = " + dvFKMessages[0]["SeClaimMessageID"];

                        if (Functions.NotDBNullInt(dvFKMessages[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                        {
                            // DataTable column lookup falls back to a case-insensitive match, so
                            // "FkResponseMessage" reaches the same column as "FKResponseMessage"
                            // used elsewhere.
                            dvFKMessages[0]["FkResponseMessage"] = drError["ErrorText"];
                            dvFKMessages[0]["FKResponse"] = FKResponseResultType.NotOk;
                            dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                            // Error code "002" turns NotOk into TechnicalError and resets
                            // Submitted to 0 with a null SubmittedDate. "004" gives
                            // FKInternalError, and any other code leaves NotOk. The codes are
                            // compared as strings, so "2" does not match "002".
                            if (Functions.NotDBNullString(drError["ErrorCode"]) == "002")
                            {
                                dvFKMessages[0]["Submitted"] = 0;
                                dvFKMessages[0]["SubmittedDate"] = DBNull.Value;
                                dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                                dvFKMessages[0]["FKResponse"] = FKResponseResultType.TechnicalError;
                            }
                            if (Functions.NotDBNullString(drError["ErrorCode"]) == "004")
                            {
                                dvFKMessages[0]["FKResponse"] = FKResponseResultType.FKInternalError;
                            }
                            // Every item of the message becomes "D" with the error text, since an
                            // error response carries no per-item detail.
                            for (int j = 0; j < dvFKITems.Count; j++)
                            {
                                dvFKITems[j]["SubmitResult"] = "D";
                                dvFKITems[j]["SubmitResultComment"] = drError["ErrorText"];
                            }
                        }
                        handledRequestIDs.Add(new Guid(drError["RequestID"].ToString()));
                    }
                }
                #endregion

            #region AttachmentResponse
            // Each matching attachment response registers a file item response in its own
            // connection and transaction, committed immediately. A later failure in the final save
            // does not undo these registrations.
            drError = null;
                for (int i = 0; i < dsAttachmentResponses.Tables["AttachmentResponse"].Rows.Count; i++)
                {
                    drError = dsAttachmentResponses.Tables["AttachmentResponse"].Rows[i];
                    dvFKMessages.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    if (dvFKMessages.Count > 0)
                    {
                        // The item view is filtered here, and only the guarded branch below uses
                        // it.
                        dvFKITems.RowFilter = "SeClaimMessage_ID = " + dvFKMessages[0]["SeClaimMessageID"];

                        if (Functions.NotDBNullInt(dvFKMessages[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                        {
                            dvFKMessages[0]["FKResponse"] = FKResponseResultType.NotOk;
                            dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                            for (int j = 0; j < dvFKITems.Count; j++)
                            {
                                dvFKITems[j]["SubmitResult"] = "D";
                                // Items get a fixed comment because the attachment response row
                                // carries no error text.
                                dvFKITems[j]["SubmitResultComment"] = "Error in ProcessClaim";
                            }
                        }
                        Guid guid = new Guid(drError["RequestID"].ToString());
                        conn = new SqlConnection(LoginInfo.ConnectionString);
                        conn.Open();
                        trans = conn.BeginTransaction();
                        var fileMan = new FileController();
                        fileMan.SetTransactionContext(trans);
                        // The stored message ID is parsed from its string form. The fixed
                        // arguments 2 and 1000 are passed as they are.
                        fileMan.RegisterFKFileItemResponse(guid, int.Parse(dvFKMessages[0]["SeClaimMessageID"].ToString()), 2, 1000);
                        trans.Commit();
                        conn.Close();
                        // Clearing trans means that if opening the final connection fails, the
                        // catch block below does not call Rollback on this already committed
                        // transaction.
                        trans = null;
                        handledRequestIDs.Add(guid);
                    }
                }
                #endregion

            // Final save: claim rows are written only when something changed, and the handled
            // RequestIDs are always written, within one transaction.
            try
                {
                    if (dsFKMessages.HasChanges())
                    {
                        conn = new SqlConnection(LoginInfo.ConnectionString);
                        conn.Open();
                        trans = conn.BeginTransaction();
                        // UpdateSeClaimMessageTable_V5 receives the connection, transaction and
                        // dataset by ref and writes the edited SeClaimMessage rows within the same
                        // transaction.
                        UpdateSeClaimMessageTable_V5(ref conn, ref trans, ref dsFKMessages);
                        atm.SaveHandledFKResponseMessages_V3(ref conn, ref trans, handledRequestIDs);
                        trans.Commit();
                    }
                    else
                    {
                        conn = new SqlConnection(LoginInfo.ConnectionString);
                        conn.Open();
                        trans = conn.BeginTransaction();
                        atm.SaveHandledFKResponseMessages_V3(ref conn, ref trans, handledRequestIDs);
                        trans.Commit();
                    }
                    return dsFKMessages;
                }
                catch (Exception e)
                {
                    // Rolls back only a transaction that was actually started, then rethrows to
                    // the caller.
                    if (trans != null)
                    {
                        trans.Rollback();
                    }
                    throw e;
                }
                finally
                {
                    if (conn != null)
                    {
                        conn.Close();
                    }
                }
            }

            /// <summary>
            /// Processes every unhandled response of the business rather than one request. It
            /// applies the same submit, pre-assessment, STB and error rules, marks attachment
            /// responses handled without changing claim rows, and registers file item responses for
            /// errors that match sent attachments.
            /// </summary>
            public DataSet ProcessClaimResponses_V5(int businessID, string clinicID)
            {
                TandenFetcher atb = new TandenFetcher { LoginInfo = LoginInfo };
                TandenModifier atm = new TandenModifier { LoginInfo = LoginInfo };

                SqlTransaction trans = null;
                SqlConnection conn = null;

                // No request filter is given here, so every stored response of the business is
                // considered in one pass.
                DataSet dsClaimResponses = GetSubmitClaimResponse_V5(businessID);

                DataSet dsFKMessages = GetUnHandledClaimMessageByClinicID_V5(clinicID);
                DataSet dsFKMessagesMessages = GetPreAssessmentClaimResponse_V5(businessID);
                DataSet dsClaimSTBResponses = GetPreAssessmentSTBResponse_V5(businessID);
                DataSet dsErrors = GetErrorResponse_V5(businessID);
                DataSet dsAttachmentResponses = GetAttachmentResponse_V5(businessID);
                // Only this overload loads sent attachments. The last section below matches error
                // responses against them.
                DataSet dsSentAttachments = GetSentAttachments_V5(businessID);

                DataView dvFKMessages = new DataView(dsFKMessages.Tables["SeClaimMessage"]);
                DataView dvFKITems = new DataView(dsFKMessages.Tables["SeClaimMessagetreatments"]);
                DataView dvSubmitTreatmentResponse = new DataView(dsClaimResponses.Tables["ItemResult"]);
                DataView dvPreAssessmentTreatmentResponse = new DataView(dsFKMessagesMessages.Tables["ItemResult"]);
                DataView dvSubmitCommentaryResponse = new DataView(dsClaimResponses.Tables["CommentaryDetail"]);
                DataView dvPreAssessmentCommentaryResponse = new DataView(dsFKMessagesMessages.Tables["CommentaryDetail"]);
                DataView dvStbCommentaryResponse = new DataView(dsClaimSTBResponses.Tables["CommentaryDetail"]);

                DataRow drError = null;
                List<Guid> handledRequestIDs = new List<Guid>();

            #region ClaimResponse
            // Same rules as the submit-claim section of the three-argument overload: the guarded
            // status update, the reset of items to "A", then per-item overrides.
            for (int i = 0; i < dsClaimResponses.Tables["ClaimResponse"].Rows.Count; i++)
                {
                    drError = dsClaimResponses.Tables["ClaimResponse"].Rows[i];
                    dvFKMessages.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    dvSubmitTreatmentResponse.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    dvSubmitCommentaryResponse.RowFilter = "RequestID = '" + drError["RequestID"] + "'";

                    if (dvFKMessages.Count > 0)
                    {
                        if (Functions.NotDBNullInt(dvFKMessages[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                        {
                            dvFKMessages[0]["ClaimID"] = drError["ClaimID"];
                            dvFKMessages[0]["FKResponse"] = GetFKResponseResultType_V5(drError["ClaimStatus"].ToString());
                            dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                            dvFKMessages[0]["FKResponseMessage"] = "";
                            if (drError["ClaimAmount"] != DBNull.Value)
                            {
                                dvFKMessages[0]["ClaimAmountResult"] = drError["ClaimAmount"];
                            }
                            dvFKITems.RowFilter = "SEClaimMessage_ID = " + dvFKMessages[0]["SEClaimMessageID"];
                            dvFKMessages[0]["Submitted"] = 1;
                            if (dvFKMessages[0]["SubmittedDate"] == DBNull.Value)
                            {
                                dvFKMessages[0]["SubmittedDate"] = drError["ReceivedTime"];
                            }
                            for (int j = 0; j < dvFKITems.Count; j++)
                            {
                                dvFKITems[j]["SubmitResult"] = "A";
                                dvFKITems[j]["SubmitResultComment"] = "";
                            }
                            for (int j = 0; j < dvSubmitTreatmentResponse.Count; j++)
                            {
                                dvFKITems.RowFilter = "SEClaimMessage_ID = " + dvFKMessages[0]["SeClaimMessageID"] + " and ItemID = " + dvSubmitTreatmentResponse[j]["ItemID"];
                                if (dvFKITems.Count > 0)
                                {
                                    dvFKITems[0]["SubmitResult"] = dvSubmitTreatmentResponse[j]["ItemStatus"];
                                    dvFKITems[0]["SubmitResultComment"] += Functions.NotDBNullString(dvSubmitTreatmentResponse[j]["ReimbursementComment"]);
                                }
                            }
                        }

                        if (dvSubmitCommentaryResponse.Count > 0)
                        {
                            for (int j = 0; j < dvSubmitCommentaryResponse.Count; j++)
                            {
                                dvFKMessages[0]["FKResponseCommentary"] +=
                                    dvSubmitCommentaryResponse[j]["Commentary"] +
                                    Environment.NewLine;
                            }
                        }
                        handledRequestIDs.Add(new Guid(drError["RequestID"].ToString()));
                    }
                }
                #endregion

            #region FkMessagesMessages
            // A pre-assessment status change still needs at least one ItemResult row for the
            // request.
            for (int i = 0; i < dsFKMessagesMessages.Tables["PreAssessmentClaimResponse"].Rows.Count; i++)
                {

                    drError = dsFKMessagesMessages.Tables["PreAssessmentClaimResponse"].Rows[i];
                    dvFKMessages.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    dvPreAssessmentTreatmentResponse.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    dvPreAssessmentCommentaryResponse.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    if (dvFKMessages.Count > 0)
                    {
                        if (dvPreAssessmentTreatmentResponse.Count > 0 &&
                            Functions.NotDBNullInt(dvFKMessages[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                        {
                            dvFKITems.RowFilter = "SEClaimMessage_ID = " + dvFKMessages[0]["SEClaimMessageID"];
                            dvFKMessages[0]["ClaimID"] = drError["ClaimID"];
                            dvFKMessages[0]["FKResponse"] = GetFKResponseResultType_V5(drError["ClaimStatus"].ToString());
                            dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                            dvFKMessages[0]["Submitted"] = 1;
                            if (dvFKMessages[0]["SubmittedDate"] == DBNull.Value)
                            {
                                dvFKMessages[0]["SubmittedDate"] = drError["ReceivedTime"];
                            }
                            for (int j = 0; j < dvPreAssessmentTreatmentResponse.Count; j++)
                            {
                                dvFKITems.RowFilter = "SEClaimMessage_ID = " + dvFKMessages[0]["SeClaimMessageID"] + " and ItemID = " + dvPreAssessmentTreatmentResponse[j]["ItemID"];
                                if (dvFKITems.Count > 0)
                                {
                                    dvFKITems[0]["SubmitResult"] = dvPreAssessmentTreatmentResponse[j]["ItemStatus"];
                                    dvFKITems[0]["SubmitResultComment"] += Functions.NotDBNullString(dvPreAssessmentTreatmentResponse[j]["ReimbursementComment"]);
                                }
                            }
                        }
                        if (dvPreAssessmentCommentaryResponse.Count > 0)
                        {
                            for (int j = 0; j < dvPreAssessmentCommentaryResponse.Count; j++)
                            {
                                dvFKMessages[0]["FKResponseCommentary"] += dvPreAssessmentCommentaryResponse[j]["Commentary"] + Environment.NewLine;
                            }
                        }
                        handledRequestIDs.Add(new Guid(drError["RequestID"].ToString()));
                    }
                }
                #endregion

            #region FKMessagesSTB
            // The STB status lands in the same FKResponse column that claim responses use.
            for (int i = 0; i < dsClaimSTBResponses.Tables["PreAssessmentSTBResponse"].Rows.Count; i++)
                {
                    drError = dsClaimSTBResponses.Tables["PreAssessmentSTBResponse"].Rows[i];
                    dvFKMessages.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    dvStbCommentaryResponse.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    if (dvFKMessages.Count > 0)
                    {
                        if (Functions.NotDBNullInt(dvFKMessages[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                        {
                            dvFKMessages[0]["ClaimID"] = drError["PatientSTBId"];
                            dvFKMessages[0]["FKResponse"] = GetFKResponseResultType_V5(drError["PatientSTBStatus"].ToString());
                            dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                            dvFKMessages[0]["Submitted"] = 1;
                            if (dvFKMessages[0]["SubmittedDate"] == DBNull.Value)
                            {
                                dvFKMessages[0]["SubmittedDate"] = drError["ReceivedTime"];
                            }
                        }
                        if (dvStbCommentaryResponse.Count > 0)
                        {
                            for (int j = 0; j < dvStbCommentaryResponse.Count; j++)
                            {
                                dvFKMessages[0]["FKResponseCommentary"] += dvStbCommentaryResponse[j]["Commentary"] + Environment.NewLine;
                            }
                        }
                        handledRequestIDs.Add(new Guid(drError["RequestID"].ToString()));
                    }
                }
                #endregion

            #region Error
            // The error codes "002" and "004" map to TechnicalError and FKInternalError as in the
            // other overload, and everything else stays NotOk.
            drError = null;
                for (int i = 0; i < dsErrors.Tables["ErrorResponse"].Rows.Count; i++)
                {
                    drError = dsErrors.Tables["ErrorResponse"].Rows[i];
                    dvFKMessages.RowFilter = "RequestID = '" + drError["RequestID"] + "'";
                    if (dvFKMessages.Count > 0)
                    {
                        dvFKITems.RowFilter = "SeClaimMessage_ID = " + dvFKMessages[0]["SeClaimMessageID"];

                        if (Functions.NotDBNullInt(dvFKMessages[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                        {
                            dvFKMessages[0]["FkResponseMessage"] = drError["ErrorText"];
                            dvFKMessages[0]["FKResponse"] = FKResponseResultType.NotOk;
                            dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                            if (Functions.NotDBNullString(drError["ErrorCode"]) == "002")
                            {
                                dvFKMessages[0]["Submitted"] = 0;
                                dvFKMessages[0]["SubmittedDate"] = DBNull.Value;
                                dvFKMessages[0]["FKResponseDate"] = drError["ReceivedTime"];
                                dvFKMessages[0]["FKResponse"] = FKResponseResultType.TechnicalError;
                            }
                            if (Functions.NotDBNullString(drError["ErrorCode"]) == "004")
                            {
                                dvFKMessages[0]["FKResponse"] = FKResponseResultType.FKInternalError;
                            }
                            for (int j = 0; j < dvFKITems.Count; j++)
                            {
                                dvFKITems[j]["SubmitResult"] = "D";
                                // NotDBNullString turns a null error text into a string before it
                                // is stored as the item comment.
                                dvFKITems[j]["SubmitResultComment"] = Functions.NotDBNullString(drError["ErrorText"]);
                            }
                        }
                        handledRequestIDs.Add(new Guid(drError["RequestID"].ToString()));
                    }
                }
                #endregion

            #region AttachmentResponse

            // Attachment responses here only add their RequestIDs to the handled list, and no
            // claim or item row changes because of them.
            DataRow drFKError = null;
                for (int i = 0; i < dsAttachmentResponses.Tables["AttachmentResponse"].Rows.Count; i++)
                {
                    drFKError = dsAttachmentResponses.Tables["AttachmentResponse"].Rows[i];
                    handledRequestIDs.Add(new Guid(drFKError["RequestID"].ToString()));
                }
            #endregion

            #region handle AttachementResponse

            // Error responses whose RequestID belongs to a sent attachment also register a file
            // item response. The same error row may already have updated a claim message in the
            // Error section above.
            DataRow drFKResponseMessage = null;

                // Tables[0] is the only table this method reads from the sent-attachment dataset.
                DataView dv = new DataView(dsSentAttachments.Tables[0]);

                for (int i = 0; i < dsErrors.Tables["ErrorResponse"].Rows.Count; i++)
                {
                    drFKResponseMessage = dsErrors.Tables["ErrorResponse"].Rows[i];

                    dv.RowFilter = "RequestID = '" + drFKResponseMessage["RequestID"] + "'";

                    if (dv.Count > 0)
                    {
                        // ErrorCode is converted to a number for the file registration, so "002"
                        // becomes 2, while the Error section compared the same value as a string.
                        int errorCode = Convert.ToInt32(drFKResponseMessage["ErrorCode"]);

                        // Because of the filter, this RequestID equals the error's RequestID.
                        Guid guid = new Guid(dv[0]["RequestID"].ToString());

                        var fileMan = new FileController();
                        fileMan.SetTransactionContext(trans);
                        fileMan.RegisterFKFileItemResponse(guid, int.Parse(dv[0]["SeClaimMessage_SeClaimMessageID"].ToString()), errorCode);
                        // The same RequestID can already be in handledRequestIDs from the Error
                        // section when it also matched a claim message.
                        handledRequestIDs.Add(guid);

                    }
                }
            #endregion


            // Same final save as the other overload: rows are written when changed, handled IDs
            // are always written, and both commit together.
            try
                {
                    if (dsFKMessages.HasChanges())
                    {
                        conn = new SqlConnection(LoginInfo.ConnectionString);
                        conn.Open();
                        trans = conn.BeginTransaction();
                        UpdateSeClaimMessageTable_V5(ref conn, ref trans, ref dsFKMessages);
                        atm.SaveHandledFKResponseMessages_V3(ref conn, ref trans, handledRequestIDs);
                        trans.Commit();
                    }
                    else
                    {
                        conn = new SqlConnection(LoginInfo.ConnectionString);
                        conn.Open();
                        trans = conn.BeginTransaction();
                        atm.SaveHandledFKResponseMessages_V3(ref conn, ref trans, handledRequestIDs);
                        trans.Commit();
                    }
                    return dsFKMessages;
                }
                catch (Exception e)
                {
                    // Rollback runs only when a transaction object exists, and the exception is
                    // then rethrown.
                    if (trans != null)
                    {
                        trans.Rollback();
                    }
                    throw e;
                }
                finally
                {
                    if (conn != null)
                    {
                        conn.Close();
                    }
                }
            }
        }
    #endregion
}
