/*
 * Turns response messages from the FK queue into DataSet rows, then applies them to the clinic's
 * stored claim messages and dental-care contracts. The Get..._V6 readers fetch a business's
 * unhandled messages of one type. They binary-deserialize each stored payload, unwrap it through
 * GetMessageResponseType_V6, and copy its fields into tables they build themselves. The Add..._V6
 * helpers do the copying for one response and key every row, commentary included, by RequestID.
 * The Process..._V6 methods use that RequestID to match rows to stored messages through
 * re-filtered DataViews and update the matches in memory. They then save the changes and mark the
 * collected RequestIDs handled in one SQL transaction. Most thin wrappers only delegate to
 * TandenFetcher and turn any exception into null or zero.
 */
using System;
using System.Collections.Generic;
using System.Data;
using OPUS.General;
using OPUS.BusinessLogic;
using log4net;
using log4net.Config;

using System.Xml.Schema;
using System.Xml.Serialization;
using System.Runtime.Serialization.Formatters.Binary;
using System.IO;
using OPUS.Main;
using OPUS.BusinessLogic.Helpers;
using OPUS.BusinessLogic.Controllers;
using System.Data.SqlClient;

namespace OPUS.DataAccess.Dental {
    /// <summary>
    /// Externally visible facade for DataAccess module Tanden. Works towards Tanden WebService and Tanden database
    /// </summary>

    public partial class TandenFacade : OPUS.DataAccess.Base {


        #region Version 6

        /// <summary>
        /// Writes one pre-assessment claim response into three tables of ds. It adds a header row
        /// to PreAssessmentClaimResponse, one ItemResult row per item and one CommentaryDetail row
        /// per commentary entry. All of them carry the same RequestID Guid, so
        /// ProcessClaimResponses_V6 can filter them back together. The tables must already exist
        /// with these columns. ReceivedTime comes from the stored message row drResponse, not from
        /// the response itself.
        /// </summary>
        private void AddPAClaimResponseRow_V6(ref DataSet ds, OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimResponse4Type response, DataRow drResponse) {
            DataRow dataRow = null;
            DataRow paClaimResponseRow = ds.Tables["PreAssessmentClaimResponse"].NewRow();
            // new Guid(string) throws FormatException when requestid is not in a GUID format,
            // which ends this call before any row is added.
            paClaimResponseRow["RequestID"] = new Guid(response.requestid);
            paClaimResponseRow["ClaimID"] = response.claimid;
            paClaimResponseRow["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            paClaimResponseRow["ClaimStatus"] = response.claimstatus;
            ds.Tables["PreAssessmentClaimResponse"].Rows.Add(paClaimResponseRow);
            // Unlike commentary, itemresult is read without a null check, so the response must
            // carry an item array (it may be empty).
            for (int i = 0; i < response.itemresult.Length; i++) {
                dataRow = ds.Tables["ItemResult"].NewRow();
                dataRow["RequestID"] = new Guid(response.requestid);
                // The item id arrives as a string and is parsed, so "3" becomes 3; a non-numeric
                // id throws.
                dataRow["ItemID"] = int.Parse(response.itemresult[i].itemid);
                dataRow["ItemStatus"] = response.itemresult[i].status;
                dataRow["ReimbursementComment"] = response.itemresult[i].reimbursementcomment;
                // Optional item fields are only assigned when present; otherwise the new row keeps
                // DBNull in that column.
                if (response.itemresult[i].diagnosis != null) {
                    dataRow["Diagnosis"] = response.itemresult[i].diagnosis;
                }
                if (response.itemresult[i].treatment != null) {
                    dataRow["Treatment"] = response.itemresult[i].treatment;
                }
                if (response.itemresult[i].tooth != null) {
                    dataRow["Tooth"] = response.itemresult[i].tooth;
                }
                if (response.itemresult[i].position != null) {
                    dataRow["Position"] = response.itemresult[i].position;
                }
                ds.Tables["ItemResult"].Rows.Add(dataRow);
            }
            // A response without commentary adds no CommentaryDetail rows; the header and item
            // rows are still added.
            if (response.commentary != null) {
                for (int j = 0; j < response.commentary.Length; j++) {
                    dataRow = ds.Tables["CommentaryDetail"].NewRow();
                    dataRow["RequestID"] = new Guid(response.requestid);
                    dataRow["Id"] = response.commentary[j].id;
                    dataRow["Code"] = response.commentary[j].code;
                    dataRow["Commentary"] = response.commentary[j].commentary;
                    ds.Tables["CommentaryDetail"].Rows.Add(dataRow);
                }
            }
        }


        /// <summary>
        /// Add a supplied pastb response according to schema v6
        /// </summary>        
        private void AddPASTBResponseRow_V6(ref DataSet ds, OPUS.DataAccess.Dental.TandenV6.PreAssessmentSTBResponse3Type response, DataRow drResponse) {
            // Counterpart for pre-assessment STB responses. It adds a header row with the STB id,
            // its status, the validity window and the received time, plus one CommentaryDetail row
            // per commentary entry. No ItemResult rows are written. ProcessClaimResponses_V6 later
            // copies PatientSTBId into the claim message's ClaimID.
            DataRow dataRow = null;
            DataRow paSTBResponseRow = ds.Tables["PreAssessmentSTBResponse"].NewRow();
            paSTBResponseRow["RequestID"] = new Guid(response.requestid);
            paSTBResponseRow["PatientSTBId"] = response.pastbid;
            paSTBResponseRow["PatientSTBStatus"] = response.pastbstatus;
            paSTBResponseRow["ValidFrom"] = response.validfrom;
            paSTBResponseRow["ValidTo"] = response.validto;
            paSTBResponseRow["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            ds.Tables["PreAssessmentSTBResponse"].Rows.Add(paSTBResponseRow);
            if (response.commentary != null) {
                for (int i = 0; i < response.commentary.Length; i++) {
                    dataRow = ds.Tables["CommentaryDetail"].NewRow();
                    dataRow["RequestID"] = new Guid(response.requestid);
                    dataRow["Id"] = response.commentary[i].id;
                    dataRow["Code"] = response.commentary[i].code;
                    dataRow["Commentary"] = response.commentary[i].commentary;
                    ds.Tables["CommentaryDetail"].Rows.Add(dataRow);
                }
            }
        }

        /// <summary>
        /// Any failure in the fetch is swallowed and reported as null, so callers have to test for
        /// null rather than catch.
        /// </summary>
        public DataSet GetClaimMessageByClinicID_V6(string clinicID) {
            try {
                TandenFetcher fetch = new TandenFetcher {
                    LoginInfo = LoginInfo
                };
                return fetch.GetClaimMessageByClinicID_V3(clinicID);
            }
            catch (Exception) {
                return null;
            }
        }

        /// <summary>
        /// Collects every unhandled Subscription-type message for the business into a
        /// ContractResponse table and a CommentaryDetails table. Messages whose unwrapped Item is
        /// not a SubscriptionDentalCareNotificationResponse4Type are skipped and produce no row.
        /// This method does not catch exceptions, so a bad payload or an unparsable field stops the
        /// whole read.
        /// </summary>
        public DataSet GetDentalCareContractResponse_V6(int businessID) {

            TandenFetcher fetch = new TandenFetcher() {
                LoginInfo = LoginInfo
            };
            System.IO.MemoryStream stream = null;
            object obj = null;
            OPUS.DataAccess.Dental.TandenV6.GetMessageResponseType messageResponseType;
            OPUS.DataAccess.Dental.TandenV6.SubscriptionDentalCareNotificationResponse4Type contractResponseV4 = null;
            DataSet responseResult = fetch.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.Subscription);
            DataSet returnDataSet = new DataSet();

            // These table and column names are what ProcessDentalCareContractResponses_V6 reads.
            // Note that the commentary table here is "CommentaryDetails", while the claim tables
            // use "CommentaryDetail".
            returnDataSet.Tables.Add(new DataTable("ContractResponse"));
            returnDataSet.Tables["ContractResponse"].Columns.Add("RequestID", typeof(Guid));
            returnDataSet.Tables["ContractResponse"].Columns.Add("ContractID", typeof(long));
            returnDataSet.Tables["ContractResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            returnDataSet.Tables["ContractResponse"].Columns.Add("AtbUsageTotal", typeof(decimal));
            returnDataSet.Tables["ContractResponse"].Columns.Add("RfrID", typeof(long));
            returnDataSet.Tables["ContractResponse"].Columns.Add("RfrStatus", typeof(int));

            returnDataSet.Tables.Add(new DataTable("CommentaryDetails"));
            returnDataSet.Tables["CommentaryDetails"].Columns.Add("RequestID", typeof(Guid));
            returnDataSet.Tables["CommentaryDetails"].Columns.Add("Id", typeof(int));
            returnDataSet.Tables["CommentaryDetails"].Columns.Add("Code", typeof(int));
            returnDataSet.Tables["CommentaryDetails"].Columns.Add("Commentary", typeof(string));

            for (int i = 0; i < responseResult.Tables["SeFKResponseMessage"].Rows.Count; i++) {
                XmlSerializer ser = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV6.GetMessageResponseType));
                // Each XMLMessage cell holds a binary-serialized object. The binder is attached
                // before Deserialize so it takes part in resolving the type names stored in the
                // stream.
                BinaryFormatter f = new BinaryFormatter();
                f.Binder = new BusinessLogicSerializationBinder();
                stream = new MemoryStream((byte[])responseResult.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                obj = f.Deserialize(stream);
                stream.Close();
                // GetMessageResponseType_V6 turns the deserialized object into a
                // GetMessageResponseType, whose Item holds the concrete response.
                messageResponseType = GetMessageResponseType_V6(obj);
                // This is an exact type comparison, so a derived type would not pass. A null Item
                // would throw here.
                if (messageResponseType.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.SubscriptionDentalCareNotificationResponse4Type)) {
                    contractResponseV4 = (OPUS.DataAccess.Dental.TandenV6.SubscriptionDentalCareNotificationResponse4Type)messageResponseType.Item;
                    // The received time is taken from the stored message row and passed in,
                    // because the response object does not supply it to the helper.
                    DateTime datetime = (DateTime)responseResult.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];

                    AddDentalCareContractResponseV4_V6(contractResponseV4, returnDataSet, datetime);
                }
            }
            return returnDataSet;
        }


        /// <summary>
        /// Add a supplied contract response to a dataset representing contract responses transferred from FK
        /// </summary>
        private void AddDentalCareContractResponseV4_V6(OPUS.DataAccess.Dental.TandenV6.SubscriptionDentalCareNotificationResponse4Type contractResponseV4, DataSet returnDataSet, DateTime receivedTime) {
            // Builds one ContractResponse row and its commentary rows, all keyed by the response's
            // RequestID. The optional amount and rfr id are parsed only when present, so absent
            // values stay DBNull.
            DataRow dataRow = returnDataSet.Tables["ContractResponse"].NewRow();
            dataRow["RequestID"] = new Guid(contractResponseV4.requestid);
            // contractid is required: it is parsed as a long, for example "123456" becomes 123456,
            // and a null or non-numeric value throws.
            dataRow["ContractID"] = long.Parse(contractResponseV4.contractid);
            if (contractResponseV4.totalreimbursementamount != null) {
                // decimal.Parse uses the current thread culture's separators, so the same amount
                // string can parse differently, or fail, under another culture.
                dataRow["AtbUsageTotal"] = decimal.Parse(contractResponseV4.totalreimbursementamount);
            }
            dataRow["ReceivedTime"] = receivedTime;
            if (contractResponseV4.rfrid != null) {
                dataRow["RfrID"] = long.Parse(contractResponseV4.rfrid);
            }
            // Maps the agency's single-letter status to FKRfrStatus: M becomes ManualHandling, A
            // becomes Approved and D becomes Declined. Any other value leaves RfrStatus DBNull.
            switch (contractResponseV4.rfrstatus) {
                case OPUS.DataAccess.Dental.TandenV6.RfrStatus.M:
                    dataRow["RfrStatus"] = FKRfrStatus.ManualHandling;
                    break;
                case OPUS.DataAccess.Dental.TandenV6.RfrStatus.A:
                    dataRow["RfrStatus"] = FKRfrStatus.Approved;
                    break;
                case OPUS.DataAccess.Dental.TandenV6.RfrStatus.D:
                    dataRow["RfrStatus"] = FKRfrStatus.Declined;
                    break;
                default:
                    break;
            }

            returnDataSet.Tables["ContractResponse"].Rows.Add(dataRow);

            // Commentary rows reuse the same RequestID, so the processing step can filter them per
            // response.
            if (contractResponseV4.commentary != null) {
                for (int j = 0; j < contractResponseV4.commentary.Length; j++) {
                    dataRow = returnDataSet.Tables["CommentaryDetails"].NewRow();
                    dataRow["RequestID"] = new Guid(contractResponseV4.requestid);
                    dataRow["Id"] = contractResponseV4.commentary[j].id;
                    dataRow["Code"] = contractResponseV4.commentary[j].code;
                    dataRow["Commentary"] = contractResponseV4.commentary[j].commentary;
                    returnDataSet.Tables["CommentaryDetails"].Rows.Add(dataRow);
                }
            }
        }
        /// <summary>
        /// Any exception from the fetch is swallowed and reported as null.
        /// </summary>
        public DataSet GetClaimMessageInfoByClinicID_V6(string clinicID, int fkActorID, bool includeTreated) {
            try {
                TandenFetcher fetch = new TandenFetcher() {
                    LoginInfo = LoginInfo
                };
                return fetch.GetClaimMessageInfoByClinicID_V3(clinicID, fkActorID, includeTreated);
            }
            catch {
                return null;
            }
        }

        /// <summary>
        /// includeInactiveContracts defaults to false and is passed on to the V4 fetcher query;
        /// exceptions become null.
        /// </summary>
        public DataSet GetSubscriptionInfoByClinicID_V6(string clinicID, int fkActorID, bool includeTreated, bool includeInactiveContracts= false) {
            try
            {
                TandenFetcher fetch = new TandenFetcher()
                {
                    LoginInfo = LoginInfo
                };
                return fetch.GetSubscriptionInfoByClinicID_V4(clinicID, fkActorID, includeTreated, includeInactiveContracts);
            }
            catch
            {
                return null;
            }
        }
        /// <summary>
        /// Feeds ProcessClaimResponses_V6 with the clinic's unhandled claim messages; a failure
        /// becomes null.
        /// </summary>
        public DataSet GetUnHandledClaimMessageByClinicID_V6(string clinicID) {
            try {
                TandenFetcher fetch = new TandenFetcher() {
                    LoginInfo = LoginInfo
                };
                return fetch.GetUnHandledClaimMessageByClinicID_V3(clinicID);
            }
            catch (Exception) {
                return null;
            }
        }

        /// <summary>
        /// The treated list is passed through unchanged; ProcessDentalCareContractResponses_V6
        /// passes a list holding only -1. A failure becomes null.
        /// </summary>
        public DataSet GetDentalCareContractsByClinicID_V6(string clinicID, List<short> treated) {
            try {
                TandenFetcher fetch = new TandenFetcher() {
                    LoginInfo = LoginInfo
                };
                return fetch.GetDentalCareContractsByClinicID_V3(clinicID, treated);
            }
            catch (Exception) {
                return null;
            }
        }

        /// <summary>
        /// A failure becomes null.
        /// </summary>
        public DataSet GetClaimMessageByID_V6(int ID) {
            try {
                TandenFetcher fetch = new TandenFetcher() {
                    LoginInfo = LoginInfo
                };
                return fetch.GetClaimMessageByID_V3(ID);
            }
            catch (Exception) {
                return null;
            }
        }

        /// <summary>
        /// The id list is passed through unchanged; a failure becomes null.
        /// </summary>
        public DataSet GetClaimMessageByRecordID_V6(List<int> recordID) {
            try {
                TandenFetcher fetch = new TandenFetcher() {
                    LoginInfo = LoginInfo
                };
                return fetch.GetClaimMessageByRecordID_V3(recordID);
            }
            catch (Exception) {
                return null;
            }
        }

        /// <summary>
        /// A failure becomes null.
        /// </summary>
        public DataSet GetNewClaimMessageByRecordID_V6(List<int> recordID) {
            try {
                TandenFetcher fetch = new TandenFetcher() {
                    LoginInfo = LoginInfo
                };
                return fetch.GetNewClaimMessageByRecordID_V3(recordID);
            }
            catch (Exception) {
                return null;
            }
        }

        /// <summary>
        /// On any exception this returns 0, which callers cannot tell apart from a real count of
        /// zero.
        /// </summary>
        public int CountPreviousClaims_V6(int ClinicID, string PatientID, DateTime date, bool onlyNonSubmitted) {
            try {
                TandenFetcher fetch = new TandenFetcher() {
                    LoginInfo = LoginInfo
                };
                return fetch.CountPreviousClaims_V3(ClinicID, PatientID, date, onlyNonSubmitted);
            }
            catch (Exception) {
                return 0;
            }
        }

        /// <summary>
        /// A failure becomes null.
        /// </summary>
        public DataSet GetDentalExaminationById_V6(int ExaminationID) {
            try {
                TandenFetcher fetch = new TandenFetcher() {
                    LoginInfo = LoginInfo
                };
                return fetch.GetDentalExaminationById_V3(ExaminationID);
            }
            catch (Exception) {
                return null;
            }
        }

        /// <summary>
        /// Applies contract responses, then error responses, to the clinic's contract messages and
        /// saves the result. The success loop runs first and sets ReceivedStatus to OK. The error
        /// loop skips rows that are already OK, so an error for the same RequestID cannot overwrite
        /// a success. Returns the contracts DataSet with its in-memory changes after the commit.
        /// </summary>
        public DataSet ProcessDentalCareContractResponses_V6(int businessID, string clinicID) {
            TandenFetcher fetch = new TandenFetcher();
            fetch.LoginInfo = LoginInfo;

            TandenModifier modify = new TandenModifier();
            modify.LoginInfo = LoginInfo;

            SqlTransaction transaction = null;
            SqlConnection connection = null;
            List<short> untreated = new List<short>();
            // The single value -1 is the treated filter used to pick the contracts this run may
            // update.
            untreated.Add(-1);
            DataSet responses = GetDentalCareContractResponse_V6(businessID);
            DataSet contracts = GetDentalCareContractsByClinicID_V6(clinicID, untreated);
            DataSet serverErrors = GetErrorResponse_V6(businessID);
            DataView contractsView = new DataView(contracts.Tables["SeDentalCareContract"]);
            DataView contractMessagesView = new DataView(contracts.Tables["SeDentalCareContractMessage"]);
            DataView commentaryView = new DataView(responses.Tables["CommentaryDetails"]);
            DataRow errorRow = null;
            DataRow response = null;
            List<Guid> handledFKGUIDS = new List<Guid>();

            for (int i = 0; i < responses.Tables["ContractResponse"].Rows.Count; i++) {
                response = responses.Tables["ContractResponse"].Rows[i];
                // Both views are re-filtered for each response. Only the first matching contract
                // message ([0]) is updated, so extra matches are ignored.
                contractMessagesView.RowFilter = " RequestID = '" + response["RequestID"].ToString() + "'";
                commentaryView.RowFilter = " RequestID = '" + response["RequestID"].ToString() + "'";
                if (contractMessagesView.Count > 0) {
                    // A message is overwritten only when it is not yet OK or is still waiting for
                    // manual handling. A later response can therefore replace a ManualHandling
                    // result, but not an earlier approval.
                    if (Functions.NotDBNullInt(contractMessagesView[0]["ReceivedStatus"]) != (int)FKResponseResultType.OK || Functions.NotDBNullInt(contractMessagesView[0]["RfrStatus"])==(int)FKRfrStatus.ManualHandling) {
                        // The parent contract row is found by both its contract id and its message
                        // id. The code assumes such a row exists; with no match, contractsView[0]
                        // throws.
                        contractsView.RowFilter = " SeDentalCareContractID = " + contractMessagesView[0]["SeDentalCareContract_ID"].ToString() + " AND SeDentalCareContractMessageID = " + contractMessagesView[0]["SeDentalCareContractMessageID"].ToString();
                        contractsView[0]["DentalCareContractID"] = response["ContractID"];
                        contractMessagesView[0]["ReceivedStatus"] = (int)FKResponseResultType.OK;
                        contractMessagesView[0]["ReceivedDate"] = response["ReceivedTime"];
                        // Clears any earlier error text, so a message that previously failed no
                        // longer shows it.
                        contractMessagesView[0]["ResponseMessage"] = "";
                        contractMessagesView[0]["ATBResponse"] = response["AtbUsageTotal"];
                        contractMessagesView[0]["RfrStatus"] = response["RfrStatus"];
                        // "RfrId" finds the RfrID column because DataRow column lookup falls back
                        // to a case-insensitive match.
                        contractMessagesView[0]["RfrID"] = response["RfrId"];
                    }
                    // Commentary is appended whether or not the status branch ran, one line per
                    // row. On a DBNull cell, object + string yields just the string, so rows "A"
                    // and "B" produce "A" + NewLine + "B" + NewLine.
                    if (commentaryView.Count > 0) {
                        for (int j = 0; j < commentaryView.Count; j++) {
                            contractMessagesView[0]["FKResponseCommentary"] += commentaryView[j]["Commentary"].ToString() + Environment.NewLine;
                        }
                    }
                    // Only responses that matched a stored message are marked handled. The rest
                    // stay unhandled and are read again on the next run.
                    handledFKGUIDS.Add(new Guid(response["RequestID"].ToString()));
                }
      
            }
            errorRow = null;

            // Error responses are applied only to matched messages that are not already OK. Such
            // messages get the error text, NotOk and the error's received time.
            for (int i = 0; i < serverErrors.Tables["ErrorResponse"].Rows.Count; i++) {
                errorRow = serverErrors.Tables["ErrorResponse"].Rows[i];
                contractMessagesView.RowFilter = "RequestID = '" + errorRow["RequestID"].ToString() + "'";
                if (contractMessagesView.Count > 0 && Functions.NotDBNullInt(contractMessagesView[0]["ReceivedStatus"]) != (int)FKResponseResultType.OK) {
                    contractMessagesView[0]["ResponseMessage"] = errorRow["ErrorText"];
                    contractMessagesView[0]["ReceivedStatus"] = FKResponseResultType.NotOk;
                    contractMessagesView[0]["ReceivedDate"] = errorRow["ReceivedTime"];
                    handledFKGUIDS.Add(new Guid(errorRow["RequestID"].ToString()));
                }
            }

            // Both branches mark the handled ids. When contracts changed, the contracts are saved
            // first in the same transaction, so either both writes persist or neither does.
            try {
                if (contracts.HasChanges()) {
                    connection = new SqlConnection(LoginInfo.ConnectionString);
                    connection.Open();
                    transaction = connection.BeginTransaction();
                    SaveDentalCareContract_V6(contracts, ref transaction, ref connection);
                    modify.SaveHandledFKResponseMessages_V3(ref connection, ref transaction, handledFKGUIDS);
                    transaction.Commit();
                }
                else {
                    connection = new SqlConnection(LoginInfo.ConnectionString);
                    connection.Open();
                    transaction = connection.BeginTransaction();
                    modify.SaveHandledFKResponseMessages_V3(ref connection, ref transaction, handledFKGUIDS);
                    transaction.Commit();
                }
                return contracts;
            }
            catch (Exception saveException) {
                // Rolling back undoes both the contract save and the handled marking, so the same
                // responses are processed again on a later call.
                if (transaction != null)
                    transaction.Rollback();
                throw saveException;
            }
            finally {
                // Runs on success and failure alike, so the transaction and the connection are
                // released even after a rethrow.
                if (transaction != null)
                    transaction.Dispose();
                if (connection != null)
                    connection.Dispose();
            }
        }


        /// <summary>
        /// Applies every kind of FK response for a business to the clinic's unhandled claim
        /// messages and their treatment rows, in a fixed order. The order is claim responses, then
        /// pre-assessment responses, then STB responses, then errors, then attachment responses,
        /// then attachment errors. Status updates are guarded by FKResponse not yet being OK, so
        /// the first OK result for a message is kept. Everything is then saved together with the
        /// handled ids in one transaction.
        /// </summary>
        public DataSet ProcessClaimResponses_V6(int businessID, string clinicID) {
            TandenFetcher fetch = new TandenFetcher();
            fetch.LoginInfo = LoginInfo;

            TandenModifier modify = new TandenModifier();
            modify.LoginInfo = LoginInfo;

            SqlTransaction transaction = null;
            SqlConnection connection = null;
            DataSet claimResponses = GetSubmitClaimResponse_V6(businessID);
            DataSet claimMessages = GetUnHandledClaimMessageByClinicID_V6(clinicID);
            DataSet paResponses = GetPreAssessmentClaimResponse_V6(businessID);
            DataSet pastbResponses = GetPreAssessmentSTBResponse_V6(businessID);
            DataSet serverErrors = GetErrorResponse_V6(businessID);
            DataSet attachmentResponses = GetAttachmentResponse_V6(businessID);
            DataSet sentAttachments = GetSentAttachments_V6(businessID);
            // These views are shared by all the loops below and are re-filtered before each use,
            // so a filter set earlier never carries over meaningfully.
            DataView claimMessagesView = new DataView(claimMessages.Tables["SeClaimMessage"]);
            DataView claimTreatmentsMessagesView = new DataView(claimMessages.Tables["SeClaimMessagetreatments"]);
            DataView claimResponsesView = new DataView(claimResponses.Tables["ItemResult"]);
            DataView paResponsesView = new DataView(paResponses.Tables["ItemResult"]);
            DataView claimCommentaryView = new DataView(claimResponses.Tables["CommentaryDetail"]);
            DataView paCommentaryView = new DataView(paResponses.Tables["CommentaryDetail"]);
            DataView pastbCommentaryView = new DataView(pastbResponses.Tables["CommentaryDetail"]);
            DataRow response = null;
            List<Guid> handledFKGUIDS = new List<Guid>();

            for (int i = 0; i < claimResponses.Tables["ClaimResponse"].Rows.Count; i++) {
                response = claimResponses.Tables["ClaimResponse"].Rows[i];
                claimMessagesView.RowFilter = "RequestID = '" + response["RequestID"].ToString() + "'";

                claimResponsesView.RowFilter = "RequestID = '" + response["RequestID"] + "'";
                claimCommentaryView.RowFilter = "RequestID = '" + response["RequestID"].ToString() + "'";
                if (claimMessagesView.Count > 0) {
                    // Fields are only overwritten while the message has no OK response yet.
                    if (Functions.NotDBNullInt(claimMessagesView[0]["FKResponse"]) != (int)FKResponseResultType.OK) {
                        claimMessagesView[0]["ClaimID"] = response["ClaimID"];
                        claimMessagesView[0]["FKResponse"] = GetFKResponseResultType_V6(response["ClaimStatus"].ToString());
                        claimMessagesView[0]["FKResponseDate"] = response["ReceivedTime"];
                        claimMessagesView[0]["FKResponseMessage"] = "";
                        // A claim amount is copied only when the response carries one; otherwise
                        // any existing ClaimAmountResult is kept.
                        if (response["ClaimAmount"] != DBNull.Value) {
                            claimMessagesView[0]["ClaimAmountResult"] = response["ClaimAmount"];
                        }
                        claimMessagesView[0]["Submitted"] = 1;
                        // An existing SubmittedDate is preserved; the response time only fills it
                        // when it is empty.
                        if (claimMessagesView[0]["SubmittedDate"] == DBNull.Value) {
                            claimMessagesView[0]["SubmittedDate"] = response["ReceivedTime"];
                        }
                        // Every treatment of the message is first reset to "A" with an empty
                        // comment. Items named in the response then overwrite their own row. For
                        // treatments with items 1, 2 and 3 and a response listing only item 2,
                        // items 1 and 3 end as "A" and item 2 takes the response status.
                        claimTreatmentsMessagesView.RowFilter = "SEClaimMessage_ID = " + claimMessagesView[0]["SEClaimMessageID"].ToString();
                        for (int j = 0; j < claimTreatmentsMessagesView.Count; j++) {
                            claimTreatmentsMessagesView[j]["SubmitResult"] = "A";
                            claimTreatmentsMessagesView[j]["SubmitResultComment"] = "";
                        }
                        for (int j = 0; j < claimResponsesView.Count; j++) {
                            // Narrows the treatment view to the one treatment whose ItemID matches
                            // the response item. An item id with no matching treatment is ignored.
                            claimTreatmentsMessagesView.RowFilter = "SEClaimMessage_ID = " + claimMessagesView[0]["SeClaimMessageID"].ToString() + " and ItemID = " + claimResponsesView[j]["ItemID"].ToString();
                            if (claimTreatmentsMessagesView.Count > 0) {
                                claimTreatmentsMessagesView[0]["SubmitResult"] = claimResponsesView[j]["ItemStatus"];
                                // The reimbursement comment is appended to the comment cleared
                                // above, so it holds only this response's text.
                                claimTreatmentsMessagesView[0]["SubmitResultComment"] += Functions.NotDBNullString(claimResponsesView[j]["ReimbursementComment"]);
                            }
                        }
                    }
                    // Commentary is appended even when the status was already OK, so repeated
                    // responses add repeated lines.
                    if (claimCommentaryView.Count > 0) {
                        for (int j = 0; j < claimCommentaryView.Count; j++) {
                            claimMessagesView[0]["FKResponseCommentary"] += claimCommentaryView[j]["Commentary"].ToString() + Environment.NewLine;
                        }
                    }
                    handledFKGUIDS.Add(new Guid(response["RequestID"].ToString()));
                }
            }

            // Pre-assessment responses update a message only when they carry at least one item
            // result. Unlike the claim response path, treatments are not reset to "A" first and
            // FKResponseMessage is not cleared.
            for (int i = 0; i < paResponses.Tables["PreAssessmentClaimResponse"].Rows.Count; i++) {
                response = paResponses.Tables["PreAssessmentClaimResponse"].Rows[i];
                claimMessagesView.RowFilter = "RequestID = '" + response["RequestID"].ToString() + "'";

                paResponsesView.RowFilter = "RequestID = '" + response["RequestID"] + "'";
                paCommentaryView.RowFilter = "RequestID = '" + response["RequestID"].ToString() + "'";
                if (claimMessagesView.Count > 0) {
                    if (paResponsesView.Count > 0 && Functions.NotDBNullInt(claimMessagesView[0]["FKResponse"]) != (int)FKResponseResultType.OK) {
                        claimTreatmentsMessagesView.RowFilter = "SEClaimMessage_ID = " + claimMessagesView[0]["SEClaimMessageID"].ToString();
                        claimMessagesView[0]["ClaimID"] = response["ClaimID"];
                        claimMessagesView[0]["FKResponse"] = GetFKResponseResultType_V6(response["ClaimStatus"].ToString());
                        claimMessagesView[0]["FKResponseDate"] = response["ReceivedTime"];
                        claimMessagesView[0]["Submitted"] = 1;
                        if (claimMessagesView[0]["SubmittedDate"] == DBNull.Value) {
                            claimMessagesView[0]["SubmittedDate"] = response["ReceivedTime"];
                        }
                        for (int j = 0; j < paResponsesView.Count; j++) {
                            claimTreatmentsMessagesView.RowFilter = "SEClaimMessage_ID = " + claimMessagesView[0]["SeClaimMessageID"].ToString() + " and ItemID = " + paResponsesView[j]["ItemID"].ToString();
                            if (claimTreatmentsMessagesView.Count > 0) {
                                claimTreatmentsMessagesView[0]["SubmitResult"] = paResponsesView[j]["ItemStatus"];
                                claimTreatmentsMessagesView[0]["SubmitResultComment"] += Functions.NotDBNullString(paResponsesView[j]["ReimbursementComment"]);
                            }
                        }
                    }
                    if (paCommentaryView.Count > 0) {
                        for (int j = 0; j < paCommentaryView.Count; j++) {
                            claimMessagesView[0]["FKResponseCommentary"] += paCommentaryView[j]["Commentary"].ToString() + Environment.NewLine;
                        }
                    }
                    handledFKGUIDS.Add(new Guid(response["RequestID"].ToString()));
                }
            }

            // STB responses store the STB id in ClaimID and take their status from
            // PatientSTBStatus. They leave the treatment rows untouched.
            for (int i = 0; i < pastbResponses.Tables["PreAssessmentSTBResponse"].Rows.Count; i++) {
                response = pastbResponses.Tables["PreAssessmentSTBResponse"].Rows[i];
                claimMessagesView.RowFilter = "RequestID = '" + response["RequestID"].ToString() + "'";

                pastbCommentaryView.RowFilter = "RequestID = '" + response["RequestID"].ToString() + "'";
                if (claimMessagesView.Count > 0) {
                    if (Functions.NotDBNullInt(claimMessagesView[0]["FKResponse"]) != (int)FKResponseResultType.OK) {
                        claimMessagesView[0]["ClaimID"] = response["PatientSTBId"];
                        claimMessagesView[0]["FKResponse"] = GetFKResponseResultType_V6(response["PatientSTBStatus"].ToString());
                        claimMessagesView[0]["FKResponseDate"] = response["ReceivedTime"];
                        claimMessagesView[0]["Submitted"] = 1;
                        if (claimMessagesView[0]["SubmittedDate"] == DBNull.Value) {
                            claimMessagesView[0]["SubmittedDate"] = response["ReceivedTime"];
                        }
                    }
                    if (pastbCommentaryView.Count > 0) {
                        for (int j = 0; j < pastbCommentaryView.Count; j++) {
                            claimMessagesView[0]["FKResponseCommentary"] += pastbCommentaryView[j]["Commentary"].ToString() + Environment.NewLine;
                        }
                    }
                    handledFKGUIDS.Add(new Guid(response["RequestID"].ToString()));
                }
            }

            DataRow errorRow = null;

            // Error responses mark a matched, not-yet-OK message NotOk and mark all of its
            // treatments "D" with the error text.
            for (int i = 0; i < serverErrors.Tables["ErrorResponse"].Rows.Count; i++) {
                errorRow = serverErrors.Tables["ErrorResponse"].Rows[i];
                claimMessagesView.RowFilter = "RequestID = '" + errorRow["RequestID"].ToString() + "'";
                if (claimMessagesView.Count > 0) {
                    claimTreatmentsMessagesView.RowFilter = "SeClaimMessage_ID = " + claimMessagesView[0]["SeClaimMessageID"].ToString();
                    if (Functions.NotDBNullInt(claimMessagesView[0]["FKResponse"]) != (int)FKResponseResultType.OK) {
                        claimMessagesView[0]["FkResponseMessage"] = errorRow["ErrorText"];
                        claimMessagesView[0]["FKResponse"] = FKResponseResultType.NotOk;
                        claimMessagesView[0]["FKResponseDate"] = errorRow["ReceivedTime"];
                        // ErrorCode "002" additionally resets the message to unsubmitted, clearing
                        // Submitted and SubmittedDate, and records TechnicalError instead of
                        // NotOk.
                        if (Functions.NotDBNullString(errorRow["ErrorCode"]) == "002") {
                            claimMessagesView[0]["Submitted"] = 0;
                            claimMessagesView[0]["SubmittedDate"] = DBNull.Value;
                            claimMessagesView[0]["FKResponseDate"] = errorRow["ReceivedTime"];
                            claimMessagesView[0]["FKResponse"] = FKResponseResultType.TechnicalError;
                        }
                        // ErrorCode "004" records FKInternalError instead of NotOk and keeps the
                        // submitted state.
                        if (Functions.NotDBNullString(errorRow["ErrorCode"]) == "004") {
                            claimMessagesView[0]["FKResponse"] = FKResponseResultType.FKInternalError;
                        }
                        for (int j = 0; j < claimTreatmentsMessagesView.Count; j++) {
                            claimTreatmentsMessagesView[j]["SubmitResult"] = "D";
                            claimTreatmentsMessagesView[j]["SubmitResultComment"] = Functions.NotDBNullString(errorRow["ErrorText"]);
                        }
                    }
                    // The error is marked handled whenever a message matched, even when the
                    // message was already OK and nothing changed.
                    handledFKGUIDS.Add(new Guid(errorRow["RequestID"].ToString()));
                }
            }

            DataRow attachmentRow = null;

            // Attachment responses change no data here; their ids are only collected so they are
            // marked handled in the same save.
            for (int i = 0; i < attachmentResponses.Tables["AttachmentResponse"].Rows.Count; i++) {
                attachmentRow = attachmentResponses.Tables["AttachmentResponse"].Rows[i];
                handledFKGUIDS.Add(new Guid(attachmentRow["RequestID"].ToString()));
            }

            DataRow errorsDataRow = null;
            // A second pass over the same error responses matches them against sent attachments by
            // RequestID, using the first table the fetcher returns.
            DataView viewSendAttachment = new DataView(sentAttachments.Tables[0]);
            for (int i = 0; i < serverErrors.Tables["ErrorResponse"].Rows.Count; i++) {
                errorsDataRow = serverErrors.Tables["ErrorResponse"].Rows[i];
                viewSendAttachment.RowFilter = "RequestID = '" + errorsDataRow["RequestID"].ToString() + "'";

                if (viewSendAttachment.Count > 0) {
               
                     // Convert.ToInt32 turns the code string into a number, so "002" becomes 2. A
                     // DBNull or non-numeric code throws.
                     int codeError = Convert.ToInt32(errorsDataRow["ErrorCode"]);
                    Guid fKGUID = new Guid(viewSendAttachment[0]["RequestID"].ToString());
                    // FileController records the error code against the claim message id stored on
                    // the sent attachment row.
                    FileController fileController = new FileController();
                    fileController.SetTransactionContext(transaction);
                    fileController.RegisterFKFileItemResponse(fKGUID, int.Parse(viewSendAttachment[0]["SeClaimMessage_SeClaimMessageID"].ToString()), codeError);

                    handledFKGUIDS.Add(fKGUID);
                }
            }
               


            // Both branches mark the handled ids. When claim messages changed, they are written
            // first in the same transaction, so the updates and the handled marking commit or roll
            // back together.
            try {
                if (claimMessages.HasChanges()) {
                    connection = new SqlConnection(LoginInfo.ConnectionString);
                    connection.Open();
                    transaction = connection.BeginTransaction();
                    UpdateSeClaimMessageTable_V6(ref connection, ref transaction, ref claimMessages);
                    modify.SaveHandledFKResponseMessages_V3(ref connection, ref transaction, handledFKGUIDS);
                    transaction.Commit();
                }
                else {
                    connection = new SqlConnection(LoginInfo.ConnectionString);
                    connection.Open();
                    transaction = connection.BeginTransaction();
                    modify.SaveHandledFKResponseMessages_V3(ref connection, ref transaction, handledFKGUIDS);
                    transaction.Commit();
                }
                return claimMessages;
            }
            catch (Exception saveException) {
                // Rolling back leaves all collected responses unhandled, so they are read again on
                // the next call.
                if (transaction != null)
                    transaction.Rollback();
                throw saveException;
            }
            finally {
                if (transaction != null)
                    transaction.Dispose();
                if (connection != null)
                    connection.Dispose();
            }
        }

        /// <summary>
        /// Convenience overload that forwards Guid.Empty as the guid argument.
        /// </summary>
        private DataSet GetSentAttachments_V6(int businessID) {
            return GetSentAttachments_V6(businessID, Guid.Empty);
        }
        /// <summary>
        /// Queries the sent attachments for the business with the Error response type.
        /// </summary>
        private DataSet GetSentAttachments_V6(int businessID, Guid guid) {
            TandenFetcher fetch = new TandenFetcher();
            fetch.LoginInfo = LoginInfo;
            return fetch.GetSentAttachementsByBusinessID_V3(businessID, FKResoponseType.Error);

        }


        /// <summary>
        /// Convenience overload that forwards Guid.Empty as the guid argument to the fetcher.
        /// </summary>
        private DataSet GetAttachmentResponse_V6(int businessID) {
            return GetAttachmentResponse_V6(businessID, Guid.Empty);
        }
        /// <summary>
        /// Reads the business's unhandled SendAttachmentResponse messages into an
        /// AttachmentResponse table of RequestID and ReceivedTime. The Item is cast directly, so a
        /// stored message of another response type throws InvalidCastException and ends the read.
        /// </summary>
        private DataSet GetAttachmentResponse_V6(int businessID, Guid guid) {
            TandenFetcher fetch = new TandenFetcher() {
                LoginInfo = LoginInfo
            };
            System.IO.MemoryStream stream = null;
            object obj = null;
            OPUS.DataAccess.Dental.TandenV6.SendAttachmentResponse2Type response = null;
            DataSet responseResult = fetch.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.SendAttachmentResponse, guid);
            DataSet returnDataSet = new DataSet();

            returnDataSet.Tables.Add(new DataTable("AttachmentResponse"));
            DataRow returnDataRow = null;

            returnDataSet.Tables["AttachmentResponse"].Columns.Add("RequestID", typeof(Guid));
            returnDataSet.Tables["AttachmentResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

            for (int i = 0; i < responseResult.Tables["SeFKResponseMessage"].Rows.Count; i++) {
                returnDataRow = null;
                XmlSerializer ser = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV6.GetMessageResponseType));
                BinaryFormatter f = new BinaryFormatter();
                f.Binder = new BusinessLogicSerializationBinder();
                stream = new MemoryStream((byte[])responseResult.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                obj = f.Deserialize(stream);
                response = (OPUS.DataAccess.Dental.TandenV6.SendAttachmentResponse2Type)GetMessageResponseType_V6(obj).Item;
                stream.Close();
                // A response whose requestid equals Guid.Empty in its default string form produces
                // no row, so it is never marked handled.
                if (response.requestid != Guid.Empty.ToString()) {
                    returnDataRow = returnDataSet.Tables["AttachmentResponse"].NewRow();
                    returnDataRow["RequestID"] = new Guid(response.requestid);
                    returnDataRow["ReceivedTime"] = (DateTime)responseResult.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                    returnDataSet.Tables["AttachmentResponse"].Rows.Add(returnDataRow);
                }
            }
            return returnDataSet;
        }

        #endregion
    }
}
