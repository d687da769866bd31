/*
 * Reconciles stored response messages with the local dental contract and claim records for one
 * business and clinic. Each method loads the pending responses through the Get*_V2 helpers and the
 * clinic's local records. It then matches them by RequestID through DataView row filters and
 * writes statuses, dates and per-treatment results into the local rows in memory. Along the way it
 * collects the RequestIDs it matched. It then opens one SQL connection and transaction, saves the
 * edited local rows if there are any, and stores the collected RequestIDs through
 * SaveHandledFKResponseMessages_V2 before committing, rolling back if anything fails. The claim
 * overloads differ in scope (all pending responses of the business, or only those for one
 * requestID) and in how they treat attachment responses.
 */
using System;
using System.Collections.Generic;
using System.Net;
using System.Xml.Serialization;
using System.IO;
using System.Data;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV2;
using OPUS.Main;
using OPUS.General;
using OPUS.BusinessLogic.Controllers;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Metod som processar svarsmeddelanden mot Folk- och hälsomyndigheten.
        /// </summary>
        /// <param name="businessID">businessID för aktuell klinik</param>
        /// <param name="clinicID">clinicID för aktuell klinik</param>
        /// <returns>DataSet bestående av uppdaterade DentalCareContract och DentalCareContractMessage för in-data</returns>
        public virtual DataSet ProcessDentalCareContractResponses_V2(int businessID, string clinicID)
        {
            TandenFetcher tandenFetcher = new TandenFetcher();
            TandenModifier tandenModifier = new TandenModifier();
            System.Data.SqlClient.SqlTransaction transaction = null;
            System.Data.SqlClient.SqlConnection conn = null;

            // The modifier must carry this facade's LoginInfo before
            // SaveHandledFKResponseMessages_V2 is called on it at the end.
            tandenFetcher.LoginInfo = this.LoginInfo;
            tandenModifier.LoginInfo = this.LoginInfo;

            // The single status value in this list is passed as the status filter when the
            // clinic's existing contracts are loaded.
            List<short> statuses = new List<short>();
            statuses.Add(-1);
            // Responses are fetched per business, while the contracts they are matched against are
            // fetched per clinic.
            DataSet dsDentalCareContactResponse = GetDentalCareContractResponse_V2(businessID);
            DataSet dsDentalCareContractsExisting = GetDentalCareContractsByClinicID_V2(clinicID, statuses);
            DataSet dsErrorResponse = GetErrorResponse_V2(businessID);

            // Both views sit over tables of dsDentalCareContractsExisting, so every edit made
            // through them changes that DataSet. This is what makes HasChanges true before the
            // save.
            DataView dvSeDentalCareContract = new DataView(dsDentalCareContractsExisting.Tables["SeDentalCareContract"]);
            DataView dvSeDentalCareContractMessage = new DataView(dsDentalCareContractsExisting.Tables["SeDentalCareContractMessage"]);

            DataRow row = null;
            // Collects the RequestID of each response that was matched to a local message; the
            // list is written in the same transaction as the record changes.
            List<Guid> handledFKResponseMessages = new List<Guid>();
            for (int i = 0; i < dsDentalCareContactResponse.Tables["ContractResponse"].Rows.Count; i++)
            {
                row = dsDentalCareContactResponse.Tables["ContractResponse"].Rows[i];
                // The filter is reassigned on every pass, with RequestID quoted as a string
                // literal; after it runs, the view holds the local message rows for this response,
                // and only the first is used.
                dvSeDentalCareContractMessage.RowFilter = " RequestID = '" + row["RequestID"].ToString() + "'";
                if (dvSeDentalCareContractMessage.Count > 0)
                {
                    // A message already at OK is not rewritten, but its RequestID is still added
                    // below, so a repeated success response is marked handled without changing the
                    // record.
                    if (Functions.NotDBNullInt(dvSeDentalCareContractMessage[0]["ReceivedStatus"]) != (int)FKResponseResultType.OK)
                    {
                        // Ny status i meddelande
                        dvSeDentalCareContract.RowFilter = " SeDentalCareContractID = " + dvSeDentalCareContractMessage[0]["SeDentalCareContract_ID"].ToString()
                        + " AND SeDentalCareContractMessageID = " + dvSeDentalCareContractMessage[0]["SeDentalCareContractMessageID"].ToString();
                        // The contract view is filtered on both the parent contract ID and the
                        // message ID taken from the message row. If no contract row matches,
                        // indexing [0] throws and nothing is saved.
                        dvSeDentalCareContract[0]["DentalCareContractID"] = row["ContractID"];
                        dvSeDentalCareContractMessage[0]["ReceivedStatus"] = (int)FKResponseResultType.OK;
                        dvSeDentalCareContractMessage[0]["ReceivedDate"] = row["ReceivedTime"];
                        // Clearing ResponseMessage removes any error text left by an earlier NotOk
                        // response for the same message.
                        dvSeDentalCareContractMessage[0]["ResponseMessage"] = "";
                        dvSeDentalCareContractMessage[0]["ATBResponse"] = row["AtbUsageTotal"];
                    }
                    // new Guid throws FormatException if the RequestID text is not a GUID, which
                    // aborts the method before any save.
                    handledFKResponseMessages.Add(new Guid(row["RequestID"].ToString()));
                }
            }

            DataRow rowError = null;
            // Error responses only touch messages not yet OK. Unlike the success loop above, the
            // RequestID is collected only inside that branch, so an error for an already-OK
            // message is not marked handled.
            for (int i = 0; i < dsErrorResponse.Tables["ErrorResponse"].Rows.Count; i++)
            {
                rowError = dsErrorResponse.Tables["ErrorResponse"].Rows[i];
                dvSeDentalCareContractMessage.RowFilter = "RequestID = '" + rowError["RequestID"].ToString() + "'";
                if (dvSeDentalCareContractMessage.Count > 0)
                {
                    if (OPUS.General.Functions.NotDBNullInt(dvSeDentalCareContractMessage[0]["ReceivedStatus"]) != (int)FKResponseResultType.OK)
                    {
                        dvSeDentalCareContractMessage[0]["ResponseMessage"] = rowError["ErrorText"];
                        dvSeDentalCareContractMessage[0]["ReceivedStatus"] = OPUS.Main.FKResponseResultType.NotOk;
                        dvSeDentalCareContractMessage[0]["ReceivedDate"] = rowError["ReceivedTime"];
                        handledFKResponseMessages.Add(new Guid(rowError["RequestID"].ToString()));
                    }
                }

            }

            try
            {
                // Both branches open a connection and commit the handled RequestIDs; they differ
                // only in whether the edited contract rows are saved first.
                if (dsDentalCareContractsExisting.HasChanges())
                {

                    conn = new System.Data.SqlClient.SqlConnection(this.LoginInfo.ConnectionString);
                    conn.Open();
                    transaction = conn.BeginTransaction();

                    // The connection and transaction are passed by ref, so the contract save and
                    // the handled-message save share one transaction; if the second fails, the
                    // contract changes are rolled back too.
                    this.SaveDentalCareContract_V2(dsDentalCareContractsExisting, ref transaction, ref conn);

                    tandenModifier.SaveHandledFKResponseMessages_V2(ref conn, ref transaction, handledFKResponseMessages);

                    transaction.Commit();
                }
                else
                {
                    conn = new System.Data.SqlClient.SqlConnection(this.LoginInfo.ConnectionString);
                    conn.Open();
                    transaction = conn.BeginTransaction();
                    tandenModifier.SaveHandledFKResponseMessages_V2(ref conn, ref transaction, handledFKResponseMessages);
                    transaction.Commit();
                }
                return dsDentalCareContractsExisting;
            }
            catch (Exception e)
            {
                // transaction is still null if the failure came before BeginTransaction, for
                // example in conn.Open, so there is nothing to roll back.
                if (transaction != null)
                {
                    transaction.Rollback();
                }
                throw e;
            }
            finally
            {
                // Runs on success and on failure, so the connection opened in either branch is
                // closed before the method leaves.
                if (conn != null)
                {
                    conn.Close();
                }
            }
        }

        /// <summary>
        /// Metod som processar svarsmeddelanden mot Folk- och hälsomyndigheten.
        /// </summary>
        /// <param name="businessID">businessID för aktuell klinik</param>
        /// <param name="clinicID">clinicID för aktuell klinik</param>
        /// <returns>DataSet bestående av uppdaterade SeClaimMessage och SeClaimMessagetreatments för in-data</returns>
        public virtual DataSet ProcessClaimResponses_V2(int businessID, string clinicID)
        {
            // Same reconciliation as for contracts, applied to claim messages with three response
            // kinds in order: submit responses, pre-assessment responses, then error responses,
            // followed by errors on sent attachments.
            TandenFetcher tandenFetcher = new TandenFetcher();
            TandenModifier tandenModifier = new TandenModifier();
            System.Data.SqlClient.SqlTransaction transaction = null;
            System.Data.SqlClient.SqlConnection conn = null;

            tandenFetcher.LoginInfo = this.LoginInfo;
            tandenModifier.LoginInfo = this.LoginInfo;

            DataSet submitClaimResponse = GetSubmitClaimResponse_V2(businessID);
            DataSet unhandledClaimMessages = GetUnHandledClaimMessageByClinicID_V2(clinicID);
            DataSet preAssessmentClaimResponse = GetPreAssessmentClaimResponse_V2(businessID);
            DataSet errorResponse = GetErrorResponse_V2(businessID);
            GetAttachmentResponse_V2(businessID);
            // The first table of sentAttachments maps each attachment RequestID to its claim
            // message ID; the attachment error block below looks rows up in it.
            DataSet sentAttachments = GetSentAttachments(businessID);

            // Views over unhandledClaimMessages; edits through them are what
            // UpdateSeClaimMessageTable_V2 later saves.
            DataView dvSeClaimMessage = new DataView(unhandledClaimMessages.Tables["SeClaimMessage"]);
            DataView dvSeClaimMessageTreatments = new DataView(unhandledClaimMessages.Tables["SeClaimMessagetreatments"]);

            // Each item-result view is refiltered per response so it holds only the item lines
            // that belong to that RequestID.
            DataView dvClaimResponseItemResult = new DataView(submitClaimResponse.Tables["ItemResult"]);
            DataView dvPreAssessmentItemResult = new DataView(preAssessmentClaimResponse.Tables["ItemResult"]);

            DataRow row = null;
            List<Guid> handledFKResponseMessages = new List<Guid>();
            for (int i = 0; i < submitClaimResponse.Tables["ClaimResponse"].Rows.Count; i++)
            {
                row = submitClaimResponse.Tables["ClaimResponse"].Rows[i];
                dvSeClaimMessage.RowFilter = "RequestID = '" + row["RequestID"].ToString() + "'";
                // The item results are filtered by the same RequestID as the claim message,
                // pairing a response header with its own item lines.
                dvClaimResponseItemResult.RowFilter = "RequestID = '" + row["RequestID"].ToString() + "'";

                if (dvSeClaimMessage.Count > 0)
                {
                    // Messages already at OK are skipped for updates, but their RequestID is still
                    // collected further down.
                    if (OPUS.General.Functions.NotDBNullInt(dvSeClaimMessage[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                    {
                        dvSeClaimMessage[0]["ClaimID"] = row["ClaimID"];
                        // The stored response type is derived from the response's ClaimStatus text
                        // by GetFKResponseResultType_V2.
                        dvSeClaimMessage[0]["FKResponse"] = GetFKResponseResultType_V2(row["ClaimStatus"].ToString());
                        dvSeClaimMessage[0]["FKResponseDate"] = row["ReceivedTime"];
                        dvSeClaimMessage[0]["FKResponseMessage"] = "";
                        // A response without ClaimAmount leaves any earlier ClaimAmountResult in
                        // place instead of overwriting it with DBNull.
                        if (row["ClaimAmount"] != DBNull.Value)
                        {
                            dvSeClaimMessage[0]["ClaimAmountResult"] = row["ClaimAmount"];
                        }

                        dvSeClaimMessageTreatments.RowFilter = "SEClaimMessage_ID = " + dvSeClaimMessage[0]["SEClaimMessageID"].ToString();
                        {
                            // The message is marked submitted; SubmittedDate is set to the receive
                            // time only when empty, so an earlier submission date is kept.
                            dvSeClaimMessage[0]["Submitted"] = 1;
                            if (dvSeClaimMessage[0]["SubmittedDate"] == DBNull.Value)
                                dvSeClaimMessage[0]["SubmittedDate"] = row["ReceivedTime"];
                        }
                        // Every treatment of the message first defaults to A with an empty
                        // comment, and the loop below then overrides the items named in the
                        // response. Example: treatments with ItemID 1, 2 and 3 and a response
                        // listing only item 2 leave items 1 and 3 at A, while item 2 takes the
                        // response's ItemStatus and comment.
                        for (int j = 0; j < dvSeClaimMessageTreatments.Count; j++)
                        {
                            dvSeClaimMessageTreatments[j]["SubmitResult"] = "A";
                            dvSeClaimMessageTreatments[j]["SubmitResultComment"] = "";
                        }
                        for (int k = 0; k < dvClaimResponseItemResult.Count; k++)
                        {
                            // Narrowing the filter to one ItemID leaves the treatments view in
                            // that state after the loop; every later use sets its own filter
                            // first.
                            dvSeClaimMessageTreatments.RowFilter = "SEClaimMessage_ID = " + dvSeClaimMessage[0]["SeClaimMessageID"].ToString() +
                            " and ItemID = " + dvClaimResponseItemResult[k]["ItemID"].ToString();
                            if (dvSeClaimMessageTreatments.Count > 0)
                            {
                                dvSeClaimMessageTreatments[0]["SubmitResult"] = dvClaimResponseItemResult[k]["ItemStatus"];
                                dvSeClaimMessageTreatments[0]["SubmitResultComment"] = OPUS.General.Functions.NotDBNullString(dvClaimResponseItemResult[k]["ReimbursementComment"]);
                            }
                        }
                    }
                    // Collected whether or not the message was updated, so a response for an
                    // already-OK message is still marked handled.
                    handledFKResponseMessages.Add(new Guid(row["RequestID"].ToString()));
                }
            }

            // Pre-assessment responses are matched the same way, but updates happen only when the
            // response has item results. The RequestID is collected even when there are none.
            for (int i = 0; i < preAssessmentClaimResponse.Tables["PreAssessmentClaimResponse"].Rows.Count; i++)
            {
                row = preAssessmentClaimResponse.Tables["PreAssessmentClaimResponse"].Rows[i];
                dvSeClaimMessage.RowFilter = "RequestID = '" + row["RequestID"].ToString() + "'";
                dvPreAssessmentItemResult.RowFilter = "RequestID = '" + row["RequestID"].ToString() + "'";
                if (dvSeClaimMessage.Count > 0)
                {
                    if (dvPreAssessmentItemResult.Count > 0)
                    {
                        if (OPUS.General.Functions.NotDBNullInt(dvSeClaimMessage[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                        {
                            // Unlike the submit loop, treatments are not reset to A first: any
                            // treatment not listed in the response keeps its earlier SubmitResult.
                            // FKResponseMessage and ClaimAmountResult are also left unchanged.
                            dvSeClaimMessageTreatments.RowFilter = "SEClaimMessage_ID = " + dvSeClaimMessage[0]["SEClaimMessageID"].ToString();

                            dvSeClaimMessage[0]["ClaimID"] = row["ClaimID"];
                            dvSeClaimMessage[0]["FKResponse"] = GetFKResponseResultType_V2(row["ClaimStatus"].ToString());
                            dvSeClaimMessage[0]["FKResponseDate"] = row["ReceivedTime"];

                            {
                                dvSeClaimMessage[0]["Submitted"] = 1;
                                if (dvSeClaimMessage[0]["SubmittedDate"] == DBNull.Value)
                                    dvSeClaimMessage[0]["SubmittedDate"] = row["ReceivedTime"];
                            }

                            for (int j = 0; j < dvPreAssessmentItemResult.Count; j++)
                            {
                                dvSeClaimMessageTreatments.RowFilter = "SEClaimMessage_ID = " + dvSeClaimMessage[0]["SeClaimMessageID"].ToString() +
                                " and ItemID = " + dvPreAssessmentItemResult[j]["ItemID"].ToString();

                                if (dvSeClaimMessageTreatments.Count > 0)
                                {
                                    dvSeClaimMessageTreatments[0]["SubmitResult"] = dvPreAssessmentItemResult[j]["ItemStatus"];
                                    // NotDBNullString turns a missing reimbursement comment into a
                                    // plain string value before it is stored.
                                    dvSeClaimMessageTreatments[0]["SubmitResultComment"] = OPUS.General.Functions.NotDBNullString(dvPreAssessmentItemResult[j]["ReimbursementComment"]);
                                }
                            }

                        }
                    }
                    handledFKResponseMessages.Add(new Guid(row["RequestID"].ToString()));
                }
            }

            DataRow rowError = null;
            // Error responses are applied last, so for a message not yet OK an error overrides
            // whatever a non-OK submit or pre-assessment response wrote earlier in this run.
            for (int i = 0; i < errorResponse.Tables["ErrorResponse"].Rows.Count; i++)
            {
                rowError = errorResponse.Tables["ErrorResponse"].Rows[i];
                dvSeClaimMessage.RowFilter = "RequestID = '" + rowError["RequestID"].ToString() + "'";
                if (dvSeClaimMessage.Count > 0)
                {
                    // The treatments filter is set before the status check, but only the not-OK
                    // branch below uses it.
                    dvSeClaimMessageTreatments.RowFilter = "SeClaimMessage_ID = " + dvSeClaimMessage[0]["SeClaimMessageID"].ToString();

                    if (OPUS.General.Functions.NotDBNullInt(dvSeClaimMessage[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                    {
                        dvSeClaimMessage[0]["FkResponseMessage"] = rowError["ErrorText"];
                        dvSeClaimMessage[0]["FKResponse"] = OPUS.Main.FKResponseResultType.NotOk;
                        dvSeClaimMessage[0]["FKResponseDate"] = rowError["ReceivedTime"];

                        // ErrorCode is compared as the text 002; in that case the message is also
                        // reset to unsubmitted with no SubmittedDate, and its status becomes
                        // TechnicalError instead of NotOk.
                        if (OPUS.General.Functions.NotDBNullString(rowError["ErrorCode"]) == "002")
                        {
                            dvSeClaimMessage[0]["Submitted"] = 0;
                            dvSeClaimMessage[0]["SubmittedDate"] = System.DBNull.Value;
                            dvSeClaimMessage[0]["FKResponseDate"] = rowError["ReceivedTime"];
                            dvSeClaimMessage[0]["FKResponse"] = FKResponseResultType.TechnicalError;
                        }

                        // Every treatment of the message is marked D and carries the error text as
                        // its comment.
                        for (int j = 0; j < dvSeClaimMessageTreatments.Count; j++)
                        {
                            dvSeClaimMessageTreatments[j]["SubmitResult"] = "D";
                            dvSeClaimMessageTreatments[j]["SubmitResultComment"] = OPUS.General.Functions.NotDBNullString(rowError["ErrorText"]);
                        }
                    }
                    // Collected even when the message was already OK, which differs from the
                    // contract method.
                    handledFKResponseMessages.Add(new Guid(rowError["RequestID"].ToString()));
                }
            }

            #region skickat men error, de har ej egen saksidentifiering - bortse från den
            // Goes over the same error responses a second time, this time matching them to sent
            // attachments instead of claim messages; the using block disposes the view afterwards.
            using (DataView dvsentAttachment = new DataView(sentAttachments.Tables[0]))
            {
                for (int i = 0; i < errorResponse.Tables["ErrorResponse"].Rows.Count; i++)
                {
                    rowError = errorResponse.Tables["ErrorResponse"].Rows[i];
                    dvsentAttachment.RowFilter = "RequestID = '" + rowError["RequestID"].ToString() + "'";
                    if (dvsentAttachment.Count > 0)
                    {
                        // Convert.ToInt32 parses the code text, so an ErrorCode of 002 becomes 2
                        // when passed on.
                        int errorCode = Convert.ToInt32(rowError["ErrorCode"]);
                        Guid Id = new Guid(dvsentAttachment[0]["RequestID"].ToString());
                        FileController fc = new FileController();
                        fc.SetTransactionContext(transaction);
                        // The claim message ID is read from the attachment row rather than from
                        // unhandledClaimMessages, so the attachment need not belong to a message
                        // loaded above.
                        int cu = int.Parse(dvsentAttachment[0]["SeClaimMessage_SeClaimMessageID"].ToString());
                        // This update runs before the connection for the final save is opened, so
                        // it is not part of the transaction committed below.
                        fc.UpdateFileItemClaim(Id, cu, errorCode);
                        // An error response that matches both a claim message and a sent
                        // attachment is added to the list twice.
                        handledFKResponseMessages.Add(Id);
                    }
                }
            }
            #endregion

            try
            {
                // Same save pattern as for contracts: both branches commit the handled RequestIDs,
                // and only the first also saves the edited claim rows.
                if (unhandledClaimMessages.HasChanges())
                {

                    conn = new System.Data.SqlClient.SqlConnection(this.LoginInfo.ConnectionString);
                    conn.Open();
                    transaction = conn.BeginTransaction();

                    // The claim DataSet and the connection objects are passed by ref, so the claim
                    // rows and the handled RequestIDs are saved in one transaction.
                    this.UpdateSeClaimMessageTable_V2(ref conn, ref transaction, ref unhandledClaimMessages);

                    tandenModifier.SaveHandledFKResponseMessages_V2(ref conn, ref transaction, handledFKResponseMessages);

                    transaction.Commit();
                }
                else
                {
                    conn = new System.Data.SqlClient.SqlConnection(this.LoginInfo.ConnectionString);
                    conn.Open();
                    transaction = conn.BeginTransaction();
                    tandenModifier.SaveHandledFKResponseMessages_V2(ref conn, ref transaction, handledFKResponseMessages);
                    transaction.Commit();
                }
                return unhandledClaimMessages;
            }
            catch (Exception e)
            {
                // transaction is still null if the failure came before BeginTransaction, so there
                // is nothing to roll back.
                if (transaction != null)
                {
                    transaction.Rollback();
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
        /// Variant limited to the responses for one requestID. Local messages are still all
        /// unhandled claim messages of the clinic. Attachment responses are applied to claim
        /// messages and file items here rather than through the sent-attachment list.
        /// </summary>
        public virtual DataSet ProcessClaimResponses_V2(int businessID, string clinicID, Guid requestID)
        {
            TandenFetcher tandenFetcher = new TandenFetcher();
            TandenModifier tandenModifier = new TandenModifier();
            System.Data.SqlClient.SqlTransaction transaction = null;
            System.Data.SqlClient.SqlConnection conn = null;

            tandenFetcher.LoginInfo = this.LoginInfo;
            tandenModifier.LoginInfo = this.LoginInfo;

            // Each response fetch takes the requestID, so the loops below normally see only that
            // request's responses.
            DataSet submitClaimResponse = GetSubmitClaimResponse_V2(businessID, requestID);
            DataSet unhandledClaimMessages = GetUnHandledClaimMessageByClinicID_V2(clinicID);
            DataSet preAssessmentClaimResponse = GetPreAssessmentClaimResponse_V2(businessID, requestID);
            DataSet errorResponse = GetErrorResponse_V2(businessID, requestID);
            DataSet attachmentResponse = GetAttachmentResponse_V2(businessID, requestID);

            DataView dvSeClaimMessage = new DataView(unhandledClaimMessages.Tables["SeClaimMessage"]);
            DataView dvSeClaimMessageTreatments = new DataView(unhandledClaimMessages.Tables["SeClaimMessagetreatments"]);

            DataView dvClaimResponseItemResult = new DataView(submitClaimResponse.Tables["ItemResult"]);
            DataView dvPreAssessmentItemResult = new DataView(preAssessmentClaimResponse.Tables["ItemResult"]);

            DataRow row = null;
            List<Guid> handledFKResponseMessages = new List<Guid>();
            for (int i = 0; i < submitClaimResponse.Tables["ClaimResponse"].Rows.Count; i++)
            {
                row = submitClaimResponse.Tables["ClaimResponse"].Rows[i];
                dvSeClaimMessage.RowFilter = "RequestID = '" + row["RequestID"].ToString() + "'";
                dvClaimResponseItemResult.RowFilter = "RequestID = '" + row["RequestID"].ToString() + "'";

                if (dvSeClaimMessage.Count > 0)
                {
                    // Messages already at OK are left unchanged, but their RequestID is still
                    // collected after this block.
                    if (OPUS.General.Functions.NotDBNullInt(dvSeClaimMessage[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                    {
                        dvSeClaimMessage[0]["ClaimID"] = row["ClaimID"];
                        dvSeClaimMessage[0]["FKResponse"] = GetFKResponseResultType_V2(row["ClaimStatus"].ToString());
                        dvSeClaimMessage[0]["FKResponseDate"] = row["ReceivedTime"];
                        dvSeClaimMessage[0]["FKResponseMessage"] = "";
                        // A response without ClaimAmount keeps the earlier ClaimAmountResult.
                        if (row["ClaimAmount"] != DBNull.Value)
                        {
                            dvSeClaimMessage[0]["ClaimAmountResult"] = row["ClaimAmount"];
                        }

                        dvSeClaimMessageTreatments.RowFilter = "SEClaimMessage_ID = " + dvSeClaimMessage[0]["SEClaimMessageID"].ToString();
                        // SubmittedDate is set from the receive time only when it is empty,
                        // keeping an earlier submission date.
                        dvSeClaimMessage[0]["Submitted"] = 1;
                        if (dvSeClaimMessage[0]["SubmittedDate"] == DBNull.Value)
                            dvSeClaimMessage[0]["SubmittedDate"] = row["ReceivedTime"];

                        // All treatments default to A before the item results below override the
                        // listed items, the same as in the other overload.
                        for (int j = 0; j < dvSeClaimMessageTreatments.Count; j++)
                        {
                            dvSeClaimMessageTreatments[j]["SubmitResult"] = "A";
                            dvSeClaimMessageTreatments[j]["SubmitResultComment"] = "";
                        }
                        for (int k = 0; k < dvClaimResponseItemResult.Count; k++)
                        {

                            dvSeClaimMessageTreatments.RowFilter = "SEClaimMessage_ID = " + dvSeClaimMessage[0]["SeClaimMessageID"].ToString() +
                            " and ItemID = " + dvClaimResponseItemResult[k]["ItemID"].ToString();
                            if (dvSeClaimMessageTreatments.Count > 0)
                            {
                                dvSeClaimMessageTreatments[0]["SubmitResult"] = dvClaimResponseItemResult[k]["ItemStatus"];
                                dvSeClaimMessageTreatments[0]["SubmitResultComment"] = OPUS.General.Functions.NotDBNullString(dvClaimResponseItemResult[k]["ReimbursementComment"]);
                            }
                        }
                    }

                    handledFKResponseMessages.Add(new Guid(row["RequestID"].ToString()));
                }
            }

            for (int i = 0; i < preAssessmentClaimResponse.Tables["PreAssessmentClaimResponse"].Rows.Count; i++)
            {
                row = preAssessmentClaimResponse.Tables["PreAssessmentClaimResponse"].Rows[i];
                dvSeClaimMessage.RowFilter = "RequestID = '" + row["RequestID"].ToString() + "'";
                dvPreAssessmentItemResult.RowFilter = "RequestID = '" + row["RequestID"].ToString() + "'";
                if (dvSeClaimMessage.Count > 0)
                {
                    // Pre-assessment updates need at least one item result. Without any, the
                    // message stays as it was, but its RequestID is still collected.
                    if (dvPreAssessmentItemResult.Count > 0)
                    {
                        if (OPUS.General.Functions.NotDBNullInt(dvSeClaimMessage[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                        {
                            // No reset to A here: treatments missing from the pre-assessment item
                            // list keep their earlier result.
                            dvSeClaimMessageTreatments.RowFilter = "SEClaimMessage_ID = " + dvSeClaimMessage[0]["SEClaimMessageID"].ToString();

                            dvSeClaimMessage[0]["ClaimID"] = row["ClaimID"];
                            dvSeClaimMessage[0]["FKResponse"] = GetFKResponseResultType_V2(row["ClaimStatus"].ToString());
                            dvSeClaimMessage[0]["FKResponseDate"] = row["ReceivedTime"];
                            dvSeClaimMessage[0]["Submitted"] = 1;
                            if (dvSeClaimMessage[0]["SubmittedDate"] == DBNull.Value)
                                dvSeClaimMessage[0]["SubmittedDate"] = row["ReceivedTime"];

                            for (int j = 0; j < dvPreAssessmentItemResult.Count; j++)
                            {
                                dvSeClaimMessageTreatments.RowFilter = "SEClaimMessage_ID = " + dvSeClaimMessage[0]["SeClaimMessageID"].ToString() +
                                " and ItemID = " + dvPreAssessmentItemResult[j]["ItemID"].ToString();
                                if (dvSeClaimMessageTreatments.Count > 0)
                                {
                                    dvSeClaimMessageTreatments[0]["SubmitResult"] = dvPreAssessmentItemResult[j]["ItemStatus"];
                                    // The comment is copied as stored in the item result, without
                                    // the NotDBNullString conversion used in the submit loop.
                                    dvSeClaimMessageTreatments[0]["SubmitResultComment"] = dvPreAssessmentItemResult[j]["ReimbursementComment"];
                                }
                            }

                        }
                    }
                    handledFKResponseMessages.Add(new Guid(row["RequestID"].ToString()));
                }
            }

            DataRow rowError = null;
            for (int i = 0; i < errorResponse.Tables["ErrorResponse"].Rows.Count; i++)
            {
                rowError = errorResponse.Tables["ErrorResponse"].Rows[i];
                dvSeClaimMessage.RowFilter = "RequestID = '" + rowError["RequestID"].ToString() + "'";
                if (dvSeClaimMessage.Count > 0)
                {
                    dvSeClaimMessageTreatments.RowFilter = "SeClaimMessage_ID = " + dvSeClaimMessage[0]["SeClaimMessageID"].ToString();

                    if (OPUS.General.Functions.NotDBNullInt(dvSeClaimMessage[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                    {
                        dvSeClaimMessage[0]["FkResponseMessage"] = rowError["ErrorText"];
                        dvSeClaimMessage[0]["FKResponse"] = OPUS.Main.FKResponseResultType.NotOk;
                        dvSeClaimMessage[0]["FKResponseDate"] = rowError["ReceivedTime"];

                        // As in the other overload, error code 002 turns the message back to
                        // unsubmitted with status TechnicalError.
                        if (OPUS.General.Functions.NotDBNullString(rowError["ErrorCode"]) == "002")
                        {
                            dvSeClaimMessage[0]["Submitted"] = 0;
                            dvSeClaimMessage[0]["SubmittedDate"] = System.DBNull.Value;
                            dvSeClaimMessage[0]["FKResponseDate"] = rowError["ReceivedTime"];
                            dvSeClaimMessage[0]["FKResponse"] = FKResponseResultType.TechnicalError;
                        }

                        for (int j = 0; j < dvSeClaimMessageTreatments.Count; j++)
                        {
                            dvSeClaimMessageTreatments[j]["SubmitResult"] = "D";
                            // The error text is copied to every treatment of the message as stored
                            // in the error row.
                            dvSeClaimMessageTreatments[j]["SubmitResultComment"] = rowError["ErrorText"];
                        }
                    }
                    handledFKResponseMessages.Add(new Guid(rowError["RequestID"].ToString()));
                }
            }

            DataRow rowAttachment = null;
            // Attachment responses mark a not-yet-OK message NotOk and give every treatment D with
            // a fixed comment; no text is written to FKResponseMessage.
            for (int i = 0; i < attachmentResponse.Tables["AttachmentResponse"].Rows.Count; i++)
            {
                rowAttachment = attachmentResponse.Tables["AttachmentResponse"].Rows[i];
                dvSeClaimMessage.RowFilter = "RequestID = '" + rowAttachment["RequestID"].ToString() + "'";
                if (dvSeClaimMessage.Count > 0)
                {
                    dvSeClaimMessageTreatments.RowFilter = "SeClaimMessage_ID = " + dvSeClaimMessage[0]["SeClaimMessageID"].ToString();

                    if (OPUS.General.Functions.NotDBNullInt(dvSeClaimMessage[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                    {
                        dvSeClaimMessage[0]["FKResponse"] = OPUS.Main.FKResponseResultType.NotOk;
                        dvSeClaimMessage[0]["FKResponseDate"] = rowAttachment["ReceivedTime"];

                        for (int j = 0; j < dvSeClaimMessageTreatments.Count; j++)
                        {
                            dvSeClaimMessageTreatments[j]["SubmitResult"] = "D";
                            dvSeClaimMessageTreatments[j]["SubmitResultComment"] = "Error in ProcessClaim";
                        }
                    }
                    Guid RequestId = new Guid(rowAttachment["RequestID"].ToString());
                    // Each matching attachment response gets its own connection and transaction,
                    // committed at once. The file item update therefore stays even if the final
                    // save below is rolled back.
                    conn = new System.Data.SqlClient.SqlConnection(this.LoginInfo.ConnectionString);
                    conn.Open();
                    transaction = conn.BeginTransaction();
                    FileController fc = new FileController();
                    fc.SetTransactionContext(transaction);
                    // The file item is updated with the request ID, the claim message ID parsed
                    // from the filtered message row, and two fixed values.
                    fc.UpdateFileItemClaim(RequestId, int.Parse(dvSeClaimMessage[0]["SeClaimMessageID"].ToString()), 2, 1000);
                    transaction.Commit();
                    conn.Close();
                    // Clearing the reference keeps the catch block below from calling Rollback on
                    // this already-committed transaction if the final connection fails to open.
                    transaction = null;
                    // Collected whether or not the claim message was updated, so the attachment
                    // response is marked handled either way.
                    handledFKResponseMessages.Add(RequestId);
                }
            }
            try
            {
                // Same two save paths as above: the edited claim rows are saved only when there
                // are changes, and the handled RequestIDs always are.
                if (unhandledClaimMessages.HasChanges())
                {

                    conn = new System.Data.SqlClient.SqlConnection(this.LoginInfo.ConnectionString);
                    conn.Open();
                    transaction = conn.BeginTransaction();

                    this.UpdateSeClaimMessageTable_V2(ref conn, ref transaction, ref unhandledClaimMessages);

                    tandenModifier.SaveHandledFKResponseMessages_V2(ref conn, ref transaction, handledFKResponseMessages);

                    transaction.Commit();
                }
                else
                {
                    conn = new System.Data.SqlClient.SqlConnection(this.LoginInfo.ConnectionString);
                    conn.Open();
                    transaction = conn.BeginTransaction();
                    tandenModifier.SaveHandledFKResponseMessages_V2(ref conn, ref transaction, handledFKResponseMessages);
                    transaction.Commit();
                }
                return unhandledClaimMessages;
            }
            catch (Exception e)
            {
                // transaction is null here if the failure happened before BeginTransaction, since
                // the attachment loop resets it after each commit.
                if (transaction != null)
                {
                    transaction.Rollback();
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
}
