/*
 * Exchanges messages with the dental claims web service through the V6 client and turns the
 * replies into local data. TandenTestConnectivity_V6 and TandenTestRoundTrip_V6 each send one
 * request signed with the business's client certificate. The TandenGetMessage_V6 overloads pull
 * queued replies, binary-serialize each whole response and store it as an unhandled
 * SeFKResponseMessage row with a numeric ResponseType. GetTestRoundTripResponse_V6 and the
 * Get*Response_V6 helpers read those stored rows back. ProcessClaimResponses_V6 then applies them
 * to the clinic's unhandled claim messages and their treatments, and saves the changes together
 * with the handled flags in one transaction.
 */
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Helpers;
using OPUS.DataAccess.Dental.TandenV6;
using OPUS.General;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using System.Security.Cryptography.X509Certificates;
using System.Timers;
using System.Xml.Serialization;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : OPUS.DataAccess.Base
    {
        #region Claim and PreAssessment
        /// <summary>
        /// Applies every stored reply for the given business and request to the matching unhandled
        /// claim message of the clinic, then persists the result and returns the updated claim
        /// message DataSet. The sections run in a fixed order: submit claim, pre-assessment, STB,
        /// error, attachment. They share one claimMessageView, so once an earlier section has set
        /// FKResponse to OK, later sections for that request only append commentary (where they
        /// have any) and record the request ID. A reply whose RequestID matches no claim message is
        /// skipped entirely and is not marked handled.
        /// </summary>
        public DataSet ProcessClaimResponses_V6(int businessID, string clinicID, Guid requestID)
        {
            var fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;
            var modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;
            // Shared by the attachment section and the final save; the catch block rolls back
            // whichever transaction is still assigned.
            SqlTransaction transaction = null;
            SqlConnection conn = null;
            //Fetch xml messages
            var claimResponse = GetSubmitClaimResponse_V6(businessID, requestID);
            // Unlike the other fetches this one is keyed by clinic, and its SeClaimMessage and
            // SeClaimMessagetreatments tables are the rows that every section below edits in
            // place.
            var unHandledClaimMessages = GetUnHandledClaimMessageByClinicID_V6(clinicID);
            var preAssessmentResponse = GetPreAssessmentClaimResponse_V6(businessID, requestID);
            var preAssessmentSTBResponse = GetPreAssessmentSTBResponse_V6(businessID, requestID);
            var errorResponse = GetErrorResponse_V6(businessID, requestID);
            var attachmentResponse = GetAttachmentResponse_V6(businessID, requestID);


            // The views are created once and re-filtered for each response row, so each section
            // must set RowFilter before it reads through a view.
            var claimMessageView = new DataView(unHandledClaimMessages.Tables["SeClaimMessage"]);
            var treatmentView = new DataView(unHandledClaimMessages.Tables["SeClaimMessagetreatments"]);
            var itemResult = new DataView(claimResponse.Tables["ItemResult"]);
            var preAssessmentitemResult = new DataView(preAssessmentResponse.Tables["ItemResult"]);
            var claimCommentaryV2 = new DataView(claimResponse.Tables["CommentaryDetail"]);
            var preAssessmentCommentaryV2 = new DataView(preAssessmentResponse.Tables["CommentaryDetail"]);
            var stbCommentaryV3 = new DataView(preAssessmentSTBResponse.Tables["CommentaryDetail"]);

            DataRow messageRow = null;
            // Collects the RequestID of each reply that matched a claim message, once per matching
            // row, so the same ID can appear more than once when several reply types share it. The
            // final save marks exactly these messages as handled.
            List<Guid> requestIDs = new List<Guid>();


            #region Submit Claim
            // The RowFilter values are built by quoting the RequestID text, for example RequestID
            // = 'xxxxxxxx-…', so the comparison is made against the column's string form of the
            // GUID.
            for (int i = 0; i < claimResponse.Tables["ClaimResponse"].Rows.Count; i++)
            {
                messageRow = claimResponse.Tables["ClaimResponse"].Rows[i];
                claimMessageView.RowFilter = "RequestID = '" + messageRow["RequestID"].ToString() + "'";
                itemResult.RowFilter = "RequestID = '" + messageRow["RequestID"].ToString() + "'";
                claimCommentaryV2.RowFilter = "RequestID = '" + messageRow["RequestID"].ToString() + "'";


                // Only the first matching claim message is updated; any further messages with the
                // same RequestID are left untouched.
                if (claimMessageView.Count > 0)
                {
                    // A message already accepted as OK is never overwritten by a later submit
                    // reply, but its commentary is still appended below.
                    if (Functions.NotDBNullInt(claimMessageView[0]["FKResponse"]) != (int)OPUS.Main.FKResponseResultType.OK)
                    {
                        claimMessageView[0]["ClaimID"] = messageRow["ClaimID"];
                        // The reply's ClaimStatus code is mapped to the local result number by
                        // GetFKResponseResultType_V6; for example, "A" gives 1.
                        claimMessageView[0]["FKResponse"] = GetFKResponseResultType_V6(messageRow["ClaimStatus"].ToString());
                        claimMessageView[0]["FKResponseDate"] = messageRow["ReceivedTime"];
                        // Clears any error text left by an earlier error reply for the same
                        // message.
                        claimMessageView[0]["FKResponseMessage"] = "";
                        if (messageRow["ClaimAmount"] != DBNull.Value)
                        {
                            claimMessageView[0]["ClaimAmountResult"] = messageRow["ClaimAmount"];
                        }


                        // This filter selects all treatments of the message for the reset loop;
                        // the item loop below replaces it with a narrower filter for each item.
                        treatmentView.RowFilter = "SEClaimMessage_ID = " + claimMessageView[0]["SEClaimMessageID"].ToString();

                        claimMessageView[0]["Submitted"] = 1;

                        // SubmittedDate keeps the first time a reply arrived; later replies only
                        // change FKResponseDate.
                        if (claimMessageView[0]["SubmittedDate"] == DBNull.Value)
                        {
                            claimMessageView[0]["SubmittedDate"] = messageRow["ReceivedTime"];
                        }

                        // Every treatment starts as "A" with an empty comment, so treatments that
                        // have no item result in the reply end up as "A".
                        for (int j = 0; j < treatmentView.Count; j++)
                        {
                            treatmentView[j]["SubmitResult"] = "A";
                            treatmentView[j]["SubmitResultComment"] = "";
                        }

                        // Each item result is matched to a treatment by ItemID within this claim
                        // message; an item with no matching treatment is ignored.
                        for (int j = 0; j < itemResult.Count; j++)
                        {
                            treatmentView.RowFilter = "SEClaimMessage_ID = " + claimMessageView[0]["SeClaimMessageID"].ToString() + " and ItemID = " + itemResult[j]["ItemID"].ToString();
                            if (treatmentView.Count > 0)
                            {
                                treatmentView[0]["SubmitResult"] = itemResult[j]["ItemStatus"];
                                // Appends to the comment, which was just reset to empty, so two
                                // item results with the same ItemID concatenate their
                                // reimbursement comments.
                                treatmentView[0]["SubmitResultComment"] = treatmentView[0]["SubmitResultComment"]?.ToString() + Functions.NotDBNullString(itemResult[j]["ReimbursementComment"]);
                            }
                        }
                    }
                    // Commentary lines are appended to the existing FKResponseCommentary, each
                    // followed by a newline; repeated processing of the same reply would add the
                    // lines again.
                    if (claimCommentaryV2.Count > 0)
                    {
                        for (int j = 0; j < claimCommentaryV2.Count; j++)
                        {
                            claimMessageView[0]["FKResponseCommentary"] = claimMessageView[0]["FKResponseCommentary"]?.ToString() + claimCommentaryV2[j]["Commentary"]?.ToString() + Environment.NewLine;
                        }
                    }
                    requestIDs.Add(new Guid(messageRow["RequestID"].ToString()));
                }
            }
            #endregion

            #region PreAssessmentClaim
            // Pre-assessment replies follow the submit pattern with two differences: treatments
            // are not reset to "A" and FKResponseMessage is not cleared. Item comments are
            // therefore appended to whatever comment the treatment already holds.
            for (int i = 0; i < preAssessmentResponse.Tables["PreAssessmentClaimResponse"].Rows.Count; i++)
            {
                messageRow = preAssessmentResponse.Tables["PreAssessmentClaimResponse"].Rows[i];
                claimMessageView.RowFilter = "RequestID = '" + messageRow["RequestID"].ToString() + "'";
                preAssessmentitemResult.RowFilter = "RequestID = '" + messageRow["RequestID"].ToString() + "'";
                preAssessmentCommentaryV2.RowFilter = "RequestID = '" + messageRow["RequestID"].ToString() + "'";



                if (claimMessageView.Count > 0)
                {
                    // A pre-assessment reply with no item results leaves the message status
                    // unchanged; only its commentary is appended and the request is marked
                    // handled.
                    if (preAssessmentitemResult.Count > 0 && Functions.NotDBNullInt(claimMessageView[0]["FKResponse"]) != (int)OPUS.Main.FKResponseResultType.OK)
                    {
                        treatmentView.RowFilter = "SEClaimMessage_ID = " + claimMessageView[0]["SEClaimMessageID"].ToString();
                        claimMessageView[0]["ClaimID"] = messageRow["ClaimID"];
                        claimMessageView[0]["FKResponse"] = GetFKResponseResultType_V6(messageRow["ClaimStatus"].ToString());
                        claimMessageView[0]["FKResponseDate"] = messageRow["ReceivedTime"];


                        claimMessageView[0]["Submitted"] = 1;

                        if (claimMessageView[0]["SubmittedDate"] == DBNull.Value)
                        {
                            claimMessageView[0]["SubmittedDate"] = messageRow["ReceivedTime"];
                        }

                        for (int j = 0; j < preAssessmentitemResult.Count; j++)
                        {
                            treatmentView.RowFilter = "SEClaimMessage_ID = " + claimMessageView[0]["SeClaimMessageID"].ToString() + " and ItemID = " + preAssessmentitemResult[j]["ItemID"].ToString();
                            if (treatmentView.Count > 0)
                            {
                                treatmentView[0]["SubmitResult"] = preAssessmentitemResult[j]["ItemStatus"];
                                treatmentView[0]["SubmitResultComment"] = treatmentView[0]["SubmitResultComment"]?.ToString() + Functions.NotDBNullString(preAssessmentitemResult[j]["ReimbursementComment"]);
                            }
                        }
                    }
                    if (preAssessmentCommentaryV2.Count > 0)
                    {
                        for (int j = 0; j < preAssessmentCommentaryV2.Count; j++)
                        {
                            claimMessageView[0]["FKResponseCommentary"] = claimMessageView[0]["FKResponseCommentary"]?.ToString() + preAssessmentCommentaryV2[j]["Commentary"]?.ToString() + Environment.NewLine;
                        }
                    }

                    requestIDs.Add(new Guid(messageRow["RequestID"].ToString()));
                }
            }


            #endregion

            #region PreAssessmentSTB
            // STB replies carry no item results, so only the message header fields and the
            // commentary change, and treatments keep their current results.
            for (int i = 0; i < preAssessmentSTBResponse.Tables["PreAssessmentSTBResponse"].Rows.Count; i++)
            {
                messageRow = preAssessmentSTBResponse.Tables["PreAssessmentSTBResponse"].Rows[i];
                claimMessageView.RowFilter = "RequestID = '" + messageRow["RequestID"].ToString() + "'";
                stbCommentaryV3.RowFilter = "RequestID = '" + messageRow["RequestID"].ToString() + "'";


                if (claimMessageView.Count > 0)
                {
                    if (Functions.NotDBNullInt(claimMessageView[0]["FKResponse"]) != (int)OPUS.Main.FKResponseResultType.OK)
                    {
                        // The STB identifier is stored in the ClaimID column, and the STB status
                        // goes through the same code mapping as claim statuses.
                        claimMessageView[0]["ClaimID"] = messageRow["PatientSTBId"];
                        claimMessageView[0]["FKResponse"] = GetFKResponseResultType_V6(messageRow["PatientSTBStatus"].ToString());
                        claimMessageView[0]["FKResponseDate"] = messageRow["ReceivedTime"];

                        claimMessageView[0]["Submitted"] = 1;

                        if (claimMessageView[0]["SubmittedDate"] == DBNull.Value)
                        {
                            claimMessageView[0]["SubmittedDate"] = messageRow["ReceivedTime"];
                        }
                    }
                    if (stbCommentaryV3.Count > 0)
                    {
                        for (int j = 0; j < stbCommentaryV3.Count; j++)
                        {
                            claimMessageView[0]["FKResponseCommentary"] = claimMessageView[0]["FKResponseCommentary"]?.ToString() + stbCommentaryV3[j]["Commentary"]?.ToString() + Environment.NewLine;
                        }
                    }
                    requestIDs.Add(new Guid(messageRow["RequestID"].ToString()));
                }
            }
            #endregion

            #region Error Response
            // Error replies mark the message NotOk, record the error text and reject all of its
            // treatments.
            DataRow errorMessage = null;
            for (int i = 0; i < errorResponse.Tables["ErrorResponse"].Rows.Count; i++)
            {
                errorMessage = errorResponse.Tables["ErrorResponse"].Rows[i];
                claimMessageView.RowFilter = "RequestID = '" + errorMessage["RequestID"].ToString() + "'";
                if (claimMessageView.Count > 0)
                {
                    // The treatment filter is set before the OK check, but the view is only used
                    // when the message is not yet OK.
                    treatmentView.RowFilter = "SeClaimMessage_ID = " + claimMessageView[0]["SeClaimMessageID"].ToString();
                    if (Functions.NotDBNullInt(claimMessageView[0]["FKResponse"]) != (int)OPUS.Main.FKResponseResultType.OK)
                    {
                        claimMessageView[0]["FkResponseMessage"] = errorMessage["ErrorText"];
                        claimMessageView[0]["FKResponse"] = OPUS.Main.FKResponseResultType.NotOk;
                        claimMessageView[0]["FKResponseDate"] = errorMessage["ReceivedTime"];

                        // Error code "002" goes further than NotOk: it clears Submitted and
                        // SubmittedDate and sets TechnicalError, so the message counts as not
                        // submitted.
                        if (Functions.NotDBNullString(errorMessage["ErrorCode"]) == "002")
                        {
                            claimMessageView[0]["Submitted"] = 0;
                            claimMessageView[0]["SubmittedDate"] = DBNull.Value;
                            claimMessageView[0]["FKResponseDate"] = errorMessage["ReceivedTime"];
                            claimMessageView[0]["FKResponse"] = OPUS.Main.FKResponseResultType.TechnicalError;
                        }
                        // Code "004" overrides NotOk with FKInternalError; Submitted and
                        // SubmittedDate are kept.
                        if (Functions.NotDBNullString(errorMessage["ErrorCode"]) == "004")
                        {
                            claimMessageView[0]["FKResponse"] = OPUS.Main.FKResponseResultType.FKInternalError;
                        }


                        // Each treatment of the message is set to "D" and gets the error text as
                        // its comment.
                        for (int j = 0; j < treatmentView.Count; j++)
                        {
                            treatmentView[j]["SubmitResult"] = "D";
                            treatmentView[j]["SubmitResultComment"] = errorMessage["ErrorText"];
                        }
                    }
                    requestIDs.Add(new Guid(errorMessage["RequestID"].ToString()));
                }
            }
            #endregion
            #region Attachment Response
            DataRow attachmentMessage = null;
            // Attachment replies mark a not-yet-OK message NotOk and reject its treatments with a
            // fixed comment. In every case they also register a file item response for the
            // message.
            for (int i = 0; i < attachmentResponse.Tables["AttachmentResponse"].Rows.Count; i++)
            {
                attachmentMessage = attachmentResponse.Tables["AttachmentResponse"].Rows[i];
                claimMessageView.RowFilter = "RequestID = '" + attachmentMessage["RequestID"].ToString() + "'";
                if (claimMessageView.Count > 0)
                {
                    treatmentView.RowFilter = "SeClaimMessage_ID = " + claimMessageView[0]["SeClaimMessageID"].ToString();
                    if (Functions.NotDBNullInt(claimMessageView[0]["FKResponse"]) != (int)OPUS.Main.FKResponseResultType.OK)
                    {
                        claimMessageView[0]["FKResponse"] = OPUS.Main.FKResponseResultType.NotOk;
                        claimMessageView[0]["FKResponseDate"] = attachmentMessage["ReceivedTime"];


                        for (int j = 0; j < treatmentView.Count; j++)
                        {
                            treatmentView[j]["SubmitResult"] = "D";
                            treatmentView[j]["SubmitResultComment"] = "Error in ProcessClaim";
                        }
                    }
                    // Registration uses its own connection and transaction, committed at once and
                    // independent of the final save, so it persists even if the later save fails.
                    Guid guid = new Guid(attachmentMessage["RequestID"].ToString());
                    conn = new SqlConnection(LoginInfo.ConnectionString);
                    conn.Open();
                    transaction = conn.BeginTransaction();
                    FileController mgc = new FileController();
                    mgc.SetTransactionContext(transaction);
                    // The claim message ID is parsed from the matched row; the two integer
                    // arguments are passed through to FileController unchanged.
                    mgc.RegisterFKFileItemResponse(guid, int.Parse(claimMessageView[0]["SeClaimMessageID"].ToString()), 2, 1000);
                    transaction.Commit();
                    conn.Close();
                    // Clearing the field keeps the catch block below from rolling back a
                    // transaction that has already committed.
                    transaction = null;
                    requestIDs.Add(guid);
                }
            }
            #endregion Attachment
            #region Save Changes
            // The claim message update and the handled flags are written in one transaction, so
            // either both persist or neither does.
            try
            {
                // HasChanges is true when any section above edited a row. If none did, only the
                // request IDs are marked handled.
                if (unHandledClaimMessages.HasChanges())
                {
                    conn = new SqlConnection(LoginInfo.ConnectionString);
                    conn.Open();
                    transaction = conn.BeginTransaction();
                    UpdateSeClaimMessageTable_V6(ref conn, ref transaction, ref unHandledClaimMessages);
                    modifier.SaveHandledFKResponseMessages_V3(ref conn, ref transaction, requestIDs);
                    transaction.Commit();
                }
                else
                {
                    conn = new SqlConnection(LoginInfo.ConnectionString);
                    conn.Open();
                    transaction = conn.BeginTransaction();
                    modifier.SaveHandledFKResponseMessages_V3(ref conn, ref transaction, requestIDs);
                    transaction.Commit();
                }
                return unHandledClaimMessages;
            }
            catch (Exception ex)
            {
                // Rollback applies only to the save transaction, because the attachment path nulls
                // its transaction after commit.
                if (transaction != null)
                {
                    transaction.Rollback();
                }

                throw ex;
            }
            finally
            {
                // Closes the save connection whether the save committed or failed.
                if (conn != null)
                {
                    conn.Close();
                }
            }



            #endregion
        }
        /// <summary>
        /// Maps a reply status code to the local result number after trimming and upper-casing: "A"
        /// or "1" gives 1, "D" or "2" gives 2, "3" gives 3, "M" gives 4, "P" gives 5, "S" gives 6,
        /// "L" gives 9. Any other text gives 0. For example, " p " becomes "P" and returns 5, while
        /// a DBNull column, whose string form is empty, returns 0.
        /// </summary>
        private short GetFKResponseResultType_V6(string s)
        {
            switch (s.Trim().ToUpper())
            {
                case "A":
                case "1":
                    return 1;
                case "D":
                case "2":
                    return 2;
                case "3":
                    return 3;
                case "P":
                    return 5;
                case "M":
                    return 4;
                case "S":
                    return 6;
                case "L":
                    return 9;
                default:
                    return 0;
            }
        }
        #endregion

        #region TestRoundTrip
        /// <summary>
        /// Sends one round-trip test request for the clinic and dentist and returns the GUID taken
        /// from the response's requestid, or Guid.Empty when VerifyData_V6 rejects the input.
        /// </summary>
        public Guid TandenTestRoundTrip_V6(string strUserSSN, int businessID, string organizationNo, string clinicID, string dentistID)
        {
            TestRoundTripRequestType request;
            OPUS.DataAccess.Dental.TandenV6.ResponseType response = null;
            // Invalid input returns Guid.Empty without contacting the service, so callers must
            // check for it.
            if (!VerifyData_V6(organizationNo, strUserSSN, clinicID, dentistID))
            {
                return new Guid();
            }
            try
            {
                request = new OPUS.DataAccess.Dental.TandenV6.TestRoundTripRequestType();
                var client = new OPUS.DataAccess.Dental.TandenV6.TandenService(UrlEndpoint, WSDefaultTimeout);
                // The business's client certificate is attached before the call; the service call
                // is made over this certificate-bearing client.
                client.ClientCertificates.Add(GetTandenCertificate_V6(businessID));


                // A fresh GUID identifies each request.
                request.requestid = System.Guid.NewGuid().ToString();
                request.productname = _productname;
                request.versionnumber = _productVersion;
                // Hyphens and spaces are removed from the organization number, and only hyphens
                // from the user ID; for example, "556-123 4567" becomes "5561234567".
                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.clinicid = clinicID;
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");


                request.shsinvokedinterface = RequestTypeShsinvokedinterface.TestRoundTrip.ToString();
                response = client.FKTVTestRoundTrip(request);
            }
            catch (Exception ex)
            {
                // Every failure during request building or the call is wrapped by
                // GetOpusException.
                throw GetOpusException(ex);
            }
            // These two checks are outside the try block, so their exceptions reach the caller
            // without being rewrapped.
            if (response == null)
            {
                throw new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
            }

            // An error response is turned into an exception by GetOpusException_V6 instead of
            // being returned.
            if (response.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ErrorResponseType))
            {
                throw GetOpusException_V6((ErrorResponseType)response, true);
            }

            return new Guid(response.requestid);
        }
        /// <summary>
        /// Lists the stored, unhandled round-trip replies for a business as RequestID and
        /// ReceivedTime rows. It reads the binary-serialized responses that TandenGetMessage_V6
        /// stores and does not mark them handled.
        /// </summary>
        public DataSet GetTestRoundTripResponse_V6(int businessID)
        {
            var fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;
            MemoryStream mstream = null;
            object xmlMessage = null;
            OPUS.DataAccess.Dental.TandenV6.TestRoundTripResponseType response = null;



            // Only messages stored with the TestRoundTrip response type are read, which is what
            // makes the cast below hold.
            DataSet unHandledMessages = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, OPUS.Main.FKResoponseType.TestRoundTrip);
            DataSet submitClaimResponse = new DataSet();
            submitClaimResponse.Tables.Add(new DataTable("TestRoundTripResponse"));
            DataRow row = null;

            // The result table is built here with two typed columns rather than taken from the
            // fetched schema.
            submitClaimResponse.Tables["TestRoundTripResponse"].Columns.Add("RequestID", typeof(Guid));
            submitClaimResponse.Tables["TestRoundTripResponse"].Columns.Add("ReceivedTime", typeof(DateTime));


            for (int i = 0; i < unHandledMessages.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                row = submitClaimResponse.Tables["TestRoundTripResponse"].NewRow();
                XmlSerializer serializer = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV6.ResponseType));
                BinaryFormatter formatter = new BinaryFormatter();
                formatter.Binder = new BusinessLogicSerializationBinder();
                // XMLMessage holds the BinaryFormatter bytes written by TandenGetMessage_V6, and
                // the custom binder controls which types may be resolved during deserialization.
                mstream = new MemoryStream((byte[])unHandledMessages.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                xmlMessage = formatter.Deserialize(mstream);
                // GetMessageResponseType_V6 recovers the response wrapper, and its Item is cast to
                // the round-trip type; a stored row of any other type would throw
                // InvalidCastException here.
                response = (OPUS.DataAccess.Dental.TandenV6.TestRoundTripResponseType)GetMessageResponseType_V6(xmlMessage).Item;

                mstream.Close();


                // The request ID is parsed from the response, and ReceivedTime is the local time
                // at which the message was stored, not a time supplied by the service.
                row["RequestID"] = new Guid(response.requestid);
                row["ReceivedTime"] = (DateTime)unHandledMessages.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                submitClaimResponse.Tables["TestRoundTripResponse"].Rows.Add(row);
            }
            return submitClaimResponse;
        }

        #endregion

        #region TestConnectivity
        /// <summary>
        /// Sends a connectivity check and returns the GUID from the receipt, or Guid.Empty if the
        /// input fails verification or no receipt comes back.
        /// </summary>
        public Guid TandenTestConnectivity_V6(string strUserSSN, int businessID, string organizationNo)
        {
            RequestType request;
            ReceiptType response;
            // The request carries no clinic or dentist, so fixed literal values are passed only to
            // satisfy VerifyData_V6.
            if (!VerifyData_V6(organizationNo, strUserSSN, "33399699", "191212121212"))
            {
                return new Guid();
            }
            try
            {
                request = new OPUS.DataAccess.Dental.TandenV6.RequestType();
                var client = new OPUS.DataAccess.Dental.TandenV6.TandenService(UrlEndpoint, WSDefaultTimeout);
                client.ClientCertificates.Add(GetTandenCertificate_V6(businessID));


                request.requestid = System.Guid.NewGuid().ToString();
                request.productname = _productname;
                request.versionnumber = _productVersion;
                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.TestConnectivity.ToString();
                // Unlike the round-trip test, a receipt is not checked for error types; any
                // non-null receipt yields its requestid.
                response = client.FKTVTestConnectivity(request);
                if (response != null)
                {
                    return new Guid(response.requestid);
                }
                else
                {
                    return new Guid();
                }
            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }
        }

        #endregion

        #region GetMessage
        /// <summary>
        /// Drains the whole queue for the clinic and returns the count of all unhandled messages.
        /// </summary>
        public int TandenGetMessage_V6(string strUserSSN, int businessID, string organizationNo, string clinicID)
        {
            return TandenGetMessage_V6(strUserSSN, businessID, organizationNo, clinicID, OPUS.Main.FKResoponseType.None, Guid.Empty);
        }

        /// <summary>
        /// Fetches the queued reply for one request and returns the count of all unhandled
        /// messages.
        /// </summary>
        public int TandenGetMessage_V6(string strUserSSN, int businessID, string organizationNo, string clinicID, Guid requestID)
        {
            return TandenGetMessage_V6(strUserSSN, businessID, organizationNo, clinicID, OPUS.Main.FKResoponseType.None, requestID);
        }

        /// <summary>
        /// Fetches replies from the service queue and saves each one at once as an unhandled
        /// SeFKResponseMessage row. It returns the stored count of unhandled messages of
        /// responseType. With requestID empty, it keeps calling until the queue reports empty. With
        /// a specific requestID, it stops after the first call that returns anything.
        /// </summary>
        public int TandenGetMessage_V6(string strUserSSN, int businessID, string organizationNo, string clinicID, OPUS.Main.FKResoponseType responseType, Guid requestID)
        {
            try
            {
                var request = new GetMessageRequestType();
                // GetMessage calls use WSCriticalTimeout, while the test calls use
                // WSDefaultTimeout.
                var client = new OPUS.DataAccess.Dental.TandenV6.TandenService(UrlEndpoint, WSCriticalTimeout);
                var fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;
                var modifier = new TandenModifier();
                modifier.LoginInfo = LoginInfo;
                OPUS.DataAccess.Dental.TandenV6.GetMessageResponseType response = null;
                DataRow messageRow = null;

                client.ClientCertificates.Add(GetTandenCertificate_V6(businessID));
                request.requestid = System.Guid.NewGuid().ToString();
                request.productname = _productname;
                request.versionnumber = _productVersion;
                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                // Unlike the test requests, the clinic ID has its spaces stripped here.
                request.clinicid = clinicID.Replace(" ", "");
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");

                request.shsinvokedinterface = RequestTypeShsinvokedinterface.GetMessage.ToString();
                // A null messagerequestid asks for the next queued message; a set one asks for
                // that request's reply.
                if (requestID != Guid.Empty)
                {
                    request.messagerequestid = requestID.ToString();
                }
                else
                {
                    request.messagerequestid = null;
                }

                // Only the schema is needed: Clone copies the SeFKResponseMessage table structure
                // without its rows, so each new row can be added to an empty table.
                DataSet unHandledMessages = fetcher.GetUnhandeledMessagesByBusinessID_V3(-1, OPUS.Main.FKResoponseType.None);
                DataSet messageResponse = unHandledMessages.Clone();
                MemoryStream mstream = null;
                // The loop ends when response stays non-null. That happens after a queue-empty
                // reply, after a reply whose requestid equals Guid.Empty, or after the first
                // stored message when a specific requestID was given.
                while (response == null)
                {
                    response = client.FKTVGetMessage(request);

                    // Queue-empty replies and replies without a request ID are not stored, and
                    // since response is left non-null they end the loop.
                    if (response.Item.GetType() != typeof(OPUS.DataAccess.Dental.TandenV6.QueueEmptyResponseType) &&
                        response.requestid != Guid.Empty.ToString())
                    {
                        XmlSerializer serializer;
                        if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ErrorResponseType))
                        {
                            serializer = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV6.ErrorResponseType));
                        }
                        else
                        {
                            serializer = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV6.GetMessageResponseType));
                        }

                        messageRow = messageResponse.Tables["SeFKResponseMessage"].NewRow();
                        mstream = new MemoryStream();
                        BinaryFormatter formatter = new BinaryFormatter();
                        // The whole response wrapper is serialized, not just Item, so readers must
                        // unwrap it again, as GetTestRoundTripResponse_V6 does.
                        formatter.Serialize(mstream, response);

                        // The row key is the inner item's request ID when it is set, otherwise a
                        // new GUID, so the row can still be saved.
                        if (response.Item.requestid != Guid.Empty.ToString())
                        {
                            messageRow["SeFKResponseMessageGUID"] = new Guid(response.Item.requestid);
                        }
                        else
                        {
                            messageRow["SeFKResponseMessageGUID"] = Guid.NewGuid();
                        }

                        messageRow["XMLMessage"] = mstream.ToArray();
                        mstream.Close();

                        // Each known item type is tagged with a fixed ResponseType number, for
                        // example 3 for the submit claim variants and 8 for attachment responses.
                        // An item of any type not listed here leaves ResponseType unassigned in
                        // the new row.
                        if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ClaimResponseType) ||
                           response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse3Type) ||
                           response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse4Type))
                        {
                            messageRow["ResponseType"] = (Int16)3;
                        }
                        if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimResponse3Type) ||
                            response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimResponse4Type))
                        {
                            messageRow["ResponseType"] = (Int16)2;
                        }
                        if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.SubscriptionDentalCareNotificationResponse4Type))
                        {
                            messageRow["ResponseType"] = (Int16)4;
                        }
                        if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.PaymentSpecificationResponse2Type))
                        {
                            messageRow["ResponseType"] = (Int16)1;
                        }
                        if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ErrorMessageType))
                        {
                            messageRow["ResponseType"] = (Int16)6;
                        }
                        if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.TestRoundTripResponseType))
                        {
                            messageRow["ResponseType"] = (Int16)5;
                        }
                        if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ReverseClaimResponseType))
                        {
                            messageRow["ResponseType"] = (Int16)7;
                        }
                        if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ReverseClaimResponse2Type))
                        {
                            messageRow["ResponseType"] = (Int16)10;
                        }
                        if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.SendAttachmentResponse2Type))
                        {
                            messageRow["ResponseType"] = (Int16)8;
                        }
                        if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.PreAssessmentSTBResponse3Type))
                        {
                            messageRow["ResponseType"] = (Int16)9;
                        }

                        // The row is attributed to the businessID argument, although the schema
                        // was fetched with -1.
                        messageRow["Business_ID"] = businessID;
                        messageRow["ReceivedTime"] = System.DateTime.Now;
                        messageRow["Handled"] = 0;
                        messageResponse.Tables["SeFKResponseMessage"].Rows.Add(messageRow);
                        // Each message is saved on its own right after it is read, so messages
                        // taken from the queue before a later failure are already stored.
                        if (messageResponse.HasChanges())
                        {
                            modifier.SaveFKResponseMessage_V3(messageResponse);
                        }
                        // In drain mode, clearing response makes the while condition true again,
                        // so the next queued message is requested.
                        if (requestID == Guid.Empty)
                        {
                            response = null;
                            messageResponse = null;
                        }

                        // A fresh empty clone ensures that the next save contains only the next
                        // message's row.
                        messageResponse = unHandledMessages.Clone();
                    }
                }

                // The returned count comes from the database and covers all stored unhandled
                // messages of responseType, not just those fetched in this call.
                return fetcher.GetUnhandledMessagesCount_V3(responseType);
            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }
        }

        /// <summary>
        /// Makes a single GetMessage call for one request and reports its outcome. It returns None
        /// when the queue is empty, the result of GetSubmitClaimResponseType for submit claim
        /// replies, and OK for any other reply, including one that was not stored. The row is only
        /// saved when saveToDB is true.
        /// </summary>
        public OPUS.Main.FKResponseResultType TandenGetMessage_V6(string strUserSSN, int businessID, string organizationNo, string clinicID, Guid requestID, bool saveToDB)
        {
            try
            {
                var request = new GetMessageRequestType();
                var client = new OPUS.DataAccess.Dental.TandenV6.TandenService(UrlEndpoint, WSCriticalTimeout);
                var fetcher = new TandenFetcher();
                fetcher.LoginInfo = LoginInfo;
                var modifier = new TandenModifier();
                modifier.LoginInfo = LoginInfo;
                OPUS.DataAccess.Dental.TandenV6.GetMessageResponseType response = null;
                DataRow messageRow = null;
                client.ClientCertificates.Add(GetTandenCertificate_V6(businessID));

                OPUS.Main.FKResponseResultType retVal = OPUS.Main.FKResponseResultType.OK;

                request.requestid = System.Guid.NewGuid().ToString();
                request.productname = _productname;
                request.versionnumber = _productVersion;
                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.clinicid = clinicID.Replace(" ", "");
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");

                request.shsinvokedinterface = RequestTypeShsinvokedinterface.GetMessage.ToString();
                // The request ID is always sent here, even when it is Guid.Empty.
                request.messagerequestid = requestID.ToString();

                // The fetch serves only to obtain the empty SeFKResponseMessage schema through
                // Clone.
                DataSet messageResponse = fetcher.GetUnhandeledMessagesByBusinessID_V3(-1, OPUS.Main.FKResoponseType.None).Clone();
                MemoryStream mstream = null;
                response = client.FKTVGetMessage(request);

                if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.QueueEmptyResponseType))
                {
                    retVal = OPUS.Main.FKResponseResultType.None;
                }
                else if (response.requestid != Guid.Empty.ToString())
                {
                    // Reached for every non-empty reply whose requestid differs from Guid.Empty's
                    // string form; a reply without one falls through and returns OK.
                    XmlSerializer serializer;
                    if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ErrorResponseType))
                    {
                        serializer = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV6.ErrorResponseType));
                    }
                    else
                    {
                        serializer = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV6.GetMessageResponseType));
                    }

                    messageRow = messageResponse.Tables["SeFKResponseMessage"].NewRow();
                    mstream = new MemoryStream();
                    BinaryFormatter formatter = new BinaryFormatter();
                    formatter.Serialize(mstream, response);

                    if (response.Item.requestid != Guid.Empty.ToString())
                    {
                        messageRow["SeFKResponseMessageGUID"] = new Guid(response.Item.requestid);
                    }
                    else
                    {
                        messageRow["SeFKResponseMessageGUID"] = Guid.NewGuid();
                    }

                    messageRow["XMLMessage"] = mstream.ToArray();
                    mstream.Close();

                    if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ClaimResponseType) ||
                       response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse3Type) ||
                       response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse4Type))
                    {
                        messageRow["ResponseType"] = (Int16)3;
                        // Only the submit claim variants change the return value; every other
                        // stored type keeps OK.
                        retVal = GetSubmitClaimResponseType(response);
                    }
                    if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimResponse3Type) ||
                        response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimResponse4Type))
                    {
                        messageRow["ResponseType"] = (Int16)2;
                    }
                    if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.SubscriptionDentalCareNotificationResponse4Type))
                    {
                        messageRow["ResponseType"] = (Int16)4;
                    }
                    if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.PaymentSpecificationResponse2Type))
                    {
                        messageRow["ResponseType"] = (Int16)1;
                    }
                    if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ErrorMessageType))
                    {
                        messageRow["ResponseType"] = (Int16)6;
                    }
                    if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.TestRoundTripResponseType))
                    {
                        messageRow["ResponseType"] = (Int16)5;
                    }
                    if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ReverseClaimResponseType))
                    {
                        messageRow["ResponseType"] = (Int16)7;
                    }
                    if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.ReverseClaimResponse2Type))
                    {
                        messageRow["ResponseType"] = (Int16)10;
                    }
                    if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.SendAttachmentResponse2Type))
                    {
                        messageRow["ResponseType"] = (Int16)8;
                    }
                    if (response.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV6.PreAssessmentSTBResponse3Type))
                    {
                        messageRow["ResponseType"] = (Int16)9;
                    }

                    messageRow["Business_ID"] = businessID;
                    messageRow["ReceivedTime"] = System.DateTime.Now;
                    messageRow["Handled"] = 0;
                    messageResponse.Tables["SeFKResponseMessage"].Rows.Add(messageRow);
                    // With saveToDB false the reply is still consumed from the service and
                    // classified, but nothing is written.
                    if (messageResponse.HasChanges() && saveToDB)
                    {
                        modifier.SaveFKResponseMessage_V3(messageResponse);
                    }
                }

                // retVal starts as OK, so only the queue-empty case and submit claim replies
                // return anything else.
                return retVal;
            }
            catch (Exception ex)
            {
                throw GetOpusException(ex);
            }
        }

        #endregion
    }
}
