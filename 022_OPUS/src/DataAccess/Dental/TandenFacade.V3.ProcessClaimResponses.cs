/*
 * Matches a business's unhandled response messages to a clinic's unvalidated claim messages and
 * records the outcome on the claims. ProcessClaimResponses_V3 loads submit-claim, pre-assessment
 * claim, pre-assessment STB, error and attachment responses, plus sent attachments, through the
 * facade's other _V3 methods. It then walks each response set, using DataView RowFilters on
 * RequestID to find the matching SeClaimMessage row and its treatment rows, and edits them in
 * memory while collecting RequestIDs in handledRequests. One SQL transaction then saves the edited
 * claims, when there are any, and marks the collected messages handled; on failure it rolls back
 * and rethrows, and the connection is closed either way.
 */
using OPUS.DataAccess.Dental.TandenV3;
using OPUS.General;
using OPUS.Main;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade:Base
    {
        /// <summary>
        /// Executed when Dentalcare request 
        /// 'GetFKValidationResponsesByClinicID' are sent
        /// No DataAccessObject. Processes the raw response DataSet
        /// (SeFKResponseMessage) and saves the FK-Validated claims
        /// </summary>
        /// <param name="businessID"></param>
        /// <param name="clinicID"></param>
        /// <returns></returns>
        public virtual DataSet ProcessClaimResponses_V3(int businessID, string clinicID)
        {
            // Fetchers, modifiers
            TandenFetcher fetcher = new TandenFetcher();
            TandenModifier tandenModifier = new TandenModifier();

            // Connection and transaction are opened only in the save step at the end; they are
            // declared here so the catch and finally blocks can reach them.
            SqlTransaction transaction = null;
            SqlConnection connection = null;

            fetcher.LoginInfo = this.LoginInfo;
            tandenModifier.LoginInfo = this.LoginInfo;


            // step 1a
            // get the unprocessed DC responses
            DataSet dsResponses = GetSubmitClaimResponse_V3(businessID);

            // step 1b 
            // Get the Unvalidated Claims of the clinic
            DataSet dsClaims = GetUnHandledClaimMessageByClinicID_V3(clinicID);

            // step 1c 
            // Get the PreAssessment Claimresponses
            DataSet dsPreAssessmentClaimResponses = GetPreAssessmentClaimResponse_V3(businessID);

            // step 1d
            // Get the PreAssessment STBResponses
            DataSet dsPreAssessmentSTBResponses = GetPreAssessmentSTBResponse_V3(businessID);

            // step 1d
            // get the handled errorResponses
            DataSet dsErrorResponses = GetErrorResponse_V3(businessID);

            // step 1e
            // get the handled attachmentResponses
            DataSet dsAttachments = GetAttachmentResponse_V3(businessID);

            // step 1f
            // get the sent attachments
            DataSet dsSentAttachments = GetSentAttachments_V3(businessID);


            // step 2
            // Procesing only the requestID's and saving contractID's
            DataView dvClaim = new DataView(dsClaims.Tables["SeClaimMessage"]);
            // A DataView edits the rows of its underlying table, so changes made through dvClaim
            // and dvClaimTreatments change dsClaims itself, which the save step writes and the
            // method returns.
            DataView dvClaimTreatments = new DataView(dsClaims.Tables["SeClaimMessagetreatments"]);

            DataView dvClaimResult = new DataView(dsResponses.Tables["ItemResult"]);
            DataView dvPreAssessmentClaimResult = new DataView(dsPreAssessmentClaimResponses.Tables["ItemResult"]);

            DataView dvCommentaries = new DataView(dsResponses.Tables["CommentaryDetail"]);
            DataView dvPreAssessmentCommentaries = new DataView(dsPreAssessmentClaimResponses.Tables["CommentaryDetail"]);
            DataView dvPreAssessmentSTBCommentaries = new DataView(dsPreAssessmentSTBResponses.Tables["CommentaryDetail"]);

            DataRow response = null;

            List<Guid> handledRequests = new List<Guid>();

            // For submit-claim responses, a claim not yet OK gets ClaimID, status, date and amount
            // from the response. Its treatments are first all set to "A" and then overwritten by
            // each ItemResult whose ItemID matches. For example, treatments with ItemID 1, 2 and 3
            // and a single ItemResult for ItemID 2 with status "D" end up as A, D, A. Claims
            // already OK keep their values but still collect commentaries.
            for (int i = 0; i < dsResponses.Tables["ClaimResponse"].Rows.Count; i++)
            {
                response = dsResponses.Tables["ClaimResponse"].Rows[i];
                // Each filter compares the Guid column with the quoted string form of RequestID
                // and is reset for every response, so the views only show rows for the current
                // request.
                dvClaim.RowFilter = "RequestID = '" + response["RequestID"].ToString() + "'";
                dvClaimResult.RowFilter = "RequestID = '" + response["RequestID"].ToString() + "'";
                dvCommentaries.RowFilter = "RequestID = '" + response["RequestID"].ToString() + "'";

                // A response with no matching claim in this clinic's set is not added to
                // handledRequests and so stays unhandled.
                if (dvClaim.Count > 0)
                {
                    if (Functions.NotDBNullInt(dvClaim[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                    {
                        dvClaim[0]["ClaimID"] = response["ClaimID"];
                        dvClaim[0]["FKResponse"] = GetFKResponseResultType_V3(response["ClaimStatus"].ToString());
                        dvClaim[0]["FKResponseDate"] = response["ReceivedTime"];
                        dvClaim[0]["FKResponseMessage"] = "";
                        // ClaimAmountResult is overwritten only when the response carries an
                        // amount.
                        if ((response["ClaimAmount"] != System.DBNull.Value)) dvClaim[0]["ClaimAmountResult"] = response["ClaimAmount"];
                        dvClaim[0]["Submitted"] = 1;
                        // An existing SubmittedDate is kept; only a missing one is filled with the
                        // response time.
                        if (dvClaim[0]["SubmittedDate"] == System.DBNull.Value) dvClaim[0]["SubmittedDate"] = response["ReceivedTime"];

                        dvClaimTreatments.RowFilter = "SEClaimMessage_ID = " + dvClaim[0]["SEClaimMessageID"].ToString();

                        for (int t = 0; t < dvClaimTreatments.Count; t++)
                        {
                            dvClaimTreatments[t]["SubmitResult"] = "A";
                            dvClaimTreatments[t]["SubmitResultComment"] = "";
                        }

                        for (int j = 0; j < dvClaimResult.Count; j++)
                        {

                            // The filter narrows to the treatment with this ItemID; an ItemResult
                            // whose ItemID has no treatment row is ignored.
                            dvClaimTreatments.RowFilter = "SEClaimMessage_ID = " + dvClaim[0]["SeClaimMessageID"].ToString() + " and ItemID = " + dvClaimResult[j]["ItemID"].ToString();

                            if (dvClaimTreatments.Count > 0)
                            {
                                dvClaimTreatments[0]["SubmitResult"] = dvClaimResult[j]["ItemStatus"];
                                dvClaimTreatments[0]["SubmitResultComment"] = Functions.NotDBNullString(dvClaimResult[j]["ReimbursementComment"]);
                            }
                        }
                    }
                    if (dvCommentaries.Count > 0)
                    {
                        for (int j = 0; j < dvCommentaries.Count; j++)
                        {
                            // Commentaries are appended to whatever text the claim already holds,
                            // each followed by Environment.NewLine. DBNull converts to an empty
                            // string, so "a" and "b" on an empty claim give "a", newline, "b",
                            // newline.
                            dvClaim[0]["FKResponseCommentary"] = (dvClaim[0]["FKResponseCommentary"]?.ToString()) + dvCommentaries[j]["Commentary"]?.ToString() + Environment.NewLine;
                        }
                    }

                    handledRequests.Add(new Guid(response["RequestID"].ToString()));
                }
            }

            // For pre-assessment claim responses, the claim is updated only when the response has
            // at least one ItemResult and the claim is not OK. Unlike the submit branch,
            // treatments are not preset to "A", and FKResponseMessage and ClaimAmountResult are
            // left as they were.
            for (int i = 0; i < dsPreAssessmentClaimResponses.Tables["PreAssessmentClaimResponse"].Rows.Count; i++)
            {
                response = dsPreAssessmentClaimResponses.Tables["PreAssessmentClaimResponse"].Rows[i];
                dvClaim.RowFilter = "RequestID = '" + response["RequestID"].ToString() + "'";
                dvPreAssessmentClaimResult.RowFilter = "RequestID = '" + response["RequestID"].ToString() + "'";
                dvPreAssessmentCommentaries.RowFilter = "RequestID = '" + response["RequestID"].ToString() + "'";

                if (dvClaim.Count > 0)
                {
                    if (dvPreAssessmentClaimResult.Count > 0 && Functions.NotDBNullInt(dvClaim[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                    {
                        dvClaimTreatments.RowFilter = "SEClaimMessage_ID = " + dvClaim[0]["SEClaimMessageID"].ToString();
                        dvClaim[0]["ClaimID"] = response["ClaimID"];
                        dvClaim[0]["FKResponse"] = GetFKResponseResultType_V3(response["ClaimStatus"].ToString());
                        dvClaim[0]["FKResponseDate"] = response["ReceivedTime"];
                        dvClaim[0]["Submitted"] = 1;
                        if (dvClaim[0]["SubmittedDate"] == System.DBNull.Value) dvClaim[0]["SubmittedDate"] = response["ReceivedTime"];

                        for (int j = 0; j < dvPreAssessmentClaimResult.Count; j++)
                        {

                            dvClaimTreatments.RowFilter = "SEClaimMessage_ID = " + dvClaim[0]["SeClaimMessageID"].ToString() + " and ItemID = " + dvPreAssessmentClaimResult[j]["ItemID"].ToString();

                            if (dvClaimTreatments.Count > 0)
                            {
                                dvClaimTreatments[0]["SubmitResult"] = dvPreAssessmentClaimResult[j]["ItemStatus"];
                                dvClaimTreatments[0]["SubmitResultComment"] = Functions.NotDBNullString(dvPreAssessmentClaimResult[j]["ReimbursementComment"]);
                            }
                        }
                    }
                    if (dvPreAssessmentCommentaries.Count > 0)
                    {
                        for (int j = 0; j < dvPreAssessmentCommentaries.Count; j++)
                        {
                            dvClaim[0]["FKResponseCommentary"] = (dvClaim[0]["FKResponseCommentary"]?.ToString()) + dvPreAssessmentCommentaries[j]["Commentary"]?.ToString() + Environment.NewLine;
                        }
                    }

                    handledRequests.Add(new Guid(response["RequestID"].ToString()));
                }
            }

            // For pre-assessment STB responses, the claim's ClaimID takes PatientSTBId and its
            // FKResponse comes from PatientSTBStatus; treatment rows are not touched.
            for (int i = 0; i < dsPreAssessmentSTBResponses.Tables["PreAssessmentSTBResponse"].Rows.Count; i++)
            {
                response = dsPreAssessmentSTBResponses.Tables["PreAssessmentSTBResponse"].Rows[i];
                dvClaim.RowFilter = "RequestID = '" + response["RequestID"].ToString() + "'";
                dvPreAssessmentSTBCommentaries.RowFilter = "RequestID = '" + response["RequestID"].ToString() + "'";

                if (dvClaim.Count > 0)
                {

                    if (Functions.NotDBNullInt(dvClaim[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                    {
                        dvClaim[0]["ClaimID"] = response["PatientSTBId"];
                        dvClaim[0]["FKResponse"] = GetFKResponseResultType_V3(response["PatientSTBStatus"].ToString());
                        dvClaim[0]["FKResponseDate"] = response["ReceivedTime"];
                        dvClaim[0]["Submitted"] = 1;
                        if (dvClaim[0]["SubmittedDate"] == System.DBNull.Value) dvClaim[0]["SubmittedDate"] = response["ReceivedTime"];
                        
                    }
                    if (dvPreAssessmentSTBCommentaries.Count > 0)
                    {
                        for (int j = 0; j < dvPreAssessmentSTBCommentaries.Count; j++)
                        {
                            dvClaim[0]["FKResponseCommentary"] = (dvClaim[0]["FKResponseCommentary"]?.ToString()) + dvPreAssessmentSTBCommentaries[j]["Commentary"]?.ToString() + Environment.NewLine;
                        }
                    }

                    handledRequests.Add(new Guid(response["RequestID"].ToString()));
                }
            }


            // Process error messages, set status of error messages fixed als verwerkt.
            DataRow errorResponse = null;
            // For error responses, a claim not yet OK gets the error text and NotOk, and each of
            // its treatments becomes "D" with the error text as its comment. Code "002" also
            // clears Submitted and SubmittedDate and sets TechnicalError, and "004" sets
            // FKInternalError. A message with several errors has several rows, so the claim ends
            // with the values of the last row, and its RequestID is added once per row.
            for (int i = 0; i < dsErrorResponses.Tables["ErrorResponse"].Rows.Count; i++)
            {
                errorResponse = dsErrorResponses.Tables["ErrorResponse"].Rows[i];
                dvClaim.RowFilter = "RequestID = '" + errorResponse["RequestID"].ToString() + "'";
                if (dvClaim.Count > 0)
                {
                    dvClaimTreatments.RowFilter = "SeClaimMessage_ID = " + dvClaim[0]["SeClaimMessageID"].ToString();
                    if (Functions.NotDBNullInt(dvClaim[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                    {
                        dvClaim[0]["FkResponseMessage"] = errorResponse["ErrorText"];
                        dvClaim[0]["FKResponse"] = FKResponseResultType.NotOk;
                        dvClaim[0]["FKResponseDate"] = errorResponse["ReceivedTime"];
                        if (Functions.NotDBNullString(errorResponse["ErrorCode"]) == "002")
                        {
                            dvClaim[0]["Submitted"] = 0;
                            dvClaim[0]["SubmittedDate"] = DBNull.Value;
                            dvClaim[0]["FKResponseDate"] = errorResponse["ReceivedTime"];
                            dvClaim[0]["FKResponse"] = FKResponseResultType.TechnicalError;
                        }
                        if (Functions.NotDBNullString(errorResponse["ErrorCode"]) == "004")
                        {
                            dvClaim[0]["FKResponse"] = FKResponseResultType.FKInternalError;
                        }

                        for (int j = 0; j < dvClaimTreatments.Count; j++)
                        {
                            dvClaimTreatments[j]["SubmitResult"] = "D";
                            dvClaimTreatments[j]["SubmitResultComment"] = Functions.NotDBNullString(errorResponse["ErrorText"]);
                        }
                    }
                    handledRequests.Add(new Guid(errorResponse["RequestID"].ToString()));
                }
            }

            // Process Attachment succes
            DataRow attachmentResponse = null;
            // Attachment responses change no claim; their RequestIDs are collected only so the
            // messages are marked handled.
            for (int i = 0; i < dsAttachments.Tables["AttachmentResponse"].Rows.Count; i++)
            {
                attachmentResponse = dsAttachments.Tables["AttachmentResponse"].Rows[i];
                handledRequests.Add(new Guid(attachmentResponse["RequestID"].ToString()));
            }

            // verwerk files
            DataRow hulpFileResponse = null;
            DataView dvhulpSentAttachments = new DataView(dsSentAttachments.Tables[0]);
            // Error responses are scanned again for errors on sent attachments. A RequestID match
            // registers the numeric error code against the attachment's claim message ID, with
            // ErrorCode "002" becoming 2 through Convert.ToInt32. A non-numeric ErrorCode throws
            // FormatException before the save step is reached.
            for (int i = 0; i < dsErrorResponses.Tables["ErrorResponse"].Rows.Count; i++)
            {
                hulpFileResponse = dsErrorResponses.Tables["ErrorResponse"].Rows[i];
                dvhulpSentAttachments.RowFilter = "RequestID = '" + hulpFileResponse["RequestID"].ToString() + "'";
                if (dvhulpSentAttachments.Count > 0)
                {
                    int fkErrorResultType = Convert.ToInt32(hulpFileResponse["ErrorCode"]);
                    Guid fileRequestId = new Guid(dvhulpSentAttachments[0]["RequestID"].ToString());
                    OPUS.BusinessLogic.Controllers.FileController fileController = new BusinessLogic.Controllers.FileController();
                    fileController.SetTransactionContext(transaction);

                    fileController.RegisterFKFileItemResponse(fileRequestId, int.Parse(dvhulpSentAttachments[0]["SeClaimMessage_SeClaimMessageID"].ToString()), fkErrorResultType);

                    handledRequests.Add(fileRequestId);
                }
            }





            // Both branches mark the handled messages in a new transaction. Claim rows are written
            // only when dsClaims has pending changes, and they are written before the messages are
            // marked, so both succeed or both roll back.
            try
            {
                if (dsClaims.HasChanges())
                {
                    connection = new SqlConnection(this.LoginInfo.ConnectionString);
                    connection.Open();
                    transaction = connection.BeginTransaction();

                    //step 3
                    // Transactional save the modified claims

                    UpdateSeClaimMessageTable_V3(ref connection, ref transaction,ref dsClaims);

                    //step 4
                    // Update the  handled FK Messages
                    tandenModifier.SaveHandledFKResponseMessages_V3(ref connection, ref transaction, handledRequests);

                    transaction.Commit();
                }
                else
                {
                    connection = new SqlConnection(this.LoginInfo.ConnectionString);
                    connection.Open();
                    transaction = connection.BeginTransaction();

                    //step 5
                    // Transactional set message to read

                    tandenModifier.SaveHandledFKResponseMessages_V3(ref connection, ref transaction, handledRequests);

                    transaction.Commit();
                }

                return dsClaims;
            }
            catch (Exception ex)
            {
                // Rollback runs only if the transaction was started; the exception then goes on to
                // the caller.
                if (transaction != null) transaction.Rollback();
                throw ex;

            }
            finally
            {
                // The connection is closed whether the save committed or failed.
                if (connection != null) connection.Close();
            };


        }

    }
}
