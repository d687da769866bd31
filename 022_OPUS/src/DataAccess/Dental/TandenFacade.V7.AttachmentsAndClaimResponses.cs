/*
 * Reads stored replies from the Tanden dental service for one business and merges them into a
 * clinic's unhandled claim messages. Each Get…Response_V7 helper loads the unhandled response
 * messages of one kind, turns each stored binary payload back into its response object, and
 * returns a small DataSet keyed by RequestID and ReceivedTime. ProcessClaimResponses_V7 applies
 * claim, pre-assessment, STB, error and attachment replies to the message rows and treatment rows
 * in that fixed order, through filtered DataViews. It collects the request IDs it used and, in one
 * final transaction, saves the changed messages and marks those IDs handled.
 * TandenTestRoundTrip_V7 sends a live test request and returns the request id read from the reply.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Helpers;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.General;
using OPUS.Main;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        #region Receive Tanden Responses

        #region  Submit Claim Service OK


        #endregion

        #region  Send Attachment Service OK
        /// <summary>
        /// Convenience overload that passes Guid.Empty as the request filter.
        /// </summary>
        private DataSet GetSentAttachments_V7(int businessID)
        {
            return GetSentAttachments_V7(businessID, Guid.Empty);
        }

        /// <summary>
        /// Loads the attachments already sent for the business through TandenFetcher, querying with
        /// the Error response type. The guid argument is not passed on, so the result does not
        /// depend on it. ProcessClaimResponses_V7 reads Tables[0] of the result and expects
        /// RequestID and SeClaimMessage_SeClaimMessageID columns.
        /// </summary>
        private DataSet GetSentAttachments_V7(int businessID, Guid guid)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = this.LoginInfo;

            return fetcher.GetSentAttachementsByBusinessID_V3(businessID, OPUS.Main.FKResoponseType.Error);
        }

        /// <summary>
        /// Convenience overload that passes Guid.Empty as the request filter to the two-argument
        /// version.
        /// </summary>
        private DataSet GetAttachmentResponse_V7(int businessID)
        {
            return GetAttachmentResponse_V7(businessID, Guid.Empty);
        }

        /// <summary>
        /// Builds an "AttachmentResponse" table with one RequestID/ReceivedTime row per stored
        /// SendAttachmentResponse message. Each row's XMLMessage bytes are binary-deserialized,
        /// unwrapped by GetMessageResponseType_V7, and cast to SendAttachmentResponse2Type. If a
        /// stored item has another type, the cast throws and the whole call fails. Replies whose
        /// requestid equals the empty GUID produce no row.
        /// </summary>
        private DataSet GetAttachmentResponse_V7(int businessID, Guid guid)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = this.LoginInfo;

            MemoryStream tempMemStream = null;
            Object obj = null;
            OPUS.DataAccess.Dental.TandenV7.SendAttachmentResponse2Type attachmentResponse = null;
            // The guid is handed to the fetcher together with the SendAttachmentResponse type, so
            // the caller's request id takes part in the lookup.
            DataSet ds = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.SendAttachmentResponse, guid);
            DataSet dsToReturn = new DataSet();
            // ProcessClaimResponses_V7 looks up this table and both of its columns by these exact
            // names.
            dsToReturn.Tables.Add(new DataTable("AttachmentResponse"));
            DataRow nyRad = null;

            dsToReturn.Tables["AttachmentResponse"].Columns.Add("RequestID", typeof(Guid));
            dsToReturn.Tables["AttachmentResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

            // Walks every unhandled message row. Each iteration opens and closes its own
            // MemoryStream over that row's byte array.
            for (int count = 0; count < ds.Tables["SeFKResponseMessage"].Rows.Count; count++)
            {
                nyRad = null;
                XmlSerializer ser = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV7.GetMessageResponseType));
                BinaryFormatter bf = new BinaryFormatter();
                // The binder decides which types the serialized type names in the stored bytes
                // resolve to during Deserialize.
                bf.Binder = new BusinessLogicSerializationBinder();
                tempMemStream = new MemoryStream((byte[])ds.Tables["SeFKResponseMessage"].Rows[count]["XMLMessage"]);
                obj = bf.Deserialize(tempMemStream);
                // GetMessageResponseType_V7 turns the deserialized object into a message response.
                // Its Item carries the specific reply payload.
                attachmentResponse = (OPUS.DataAccess.Dental.TandenV7.SendAttachmentResponse2Type)GetMessageResponseType_V7(obj).Item;
                tempMemStream.Close();

                // This is a string comparison against "00000000-0000-0000-0000-000000000000". Any
                // other text reaches the Guid constructor below, which throws FormatException if
                // the text is not a GUID.
                if (attachmentResponse.requestid != Guid.Empty.ToString())
                {
                    nyRad = dsToReturn.Tables["AttachmentResponse"].NewRow();
                    nyRad["RequestID"] = new Guid(attachmentResponse.requestid);
                    // ReceivedTime comes from the stored message row, not from the deserialized
                    // payload.
                    nyRad["ReceivedTime"] = (DateTime)ds.Tables["SeFKResponseMessage"].Rows[count]["ReceivedTime"];
                    dsToReturn.Tables["AttachmentResponse"].Rows.Add(nyRad);
                }
            }
            return dsToReturn;
        }
        #endregion
        #endregion


        #region Single Request Methods

      

        #endregion
        #region Private Help Methods V7

        /// <summary>
        /// Maps a Tanden status letter or digit to the numeric FKResponse code stored on a claim
        /// message. The input is trimmed and upper-cased first, so " a " gives 1. "A"/"1" give 1,
        /// "D"/"2" give 2, "3" gives 3, "M" gives 4, "P" gives 5, "S" gives 6 and "L" gives 9. Any
        /// other text, including the empty string from DBNull.ToString(), gives 0. A null argument
        /// throws at Trim.
        /// </summary>
        private short GetFKResponseResultType_V7(string s)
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


        #region Test Round Trip OK
        /// <summary>
        /// Sends a synchronous TestRoundTrip request with the business's client certificate and
        /// returns the requestid carried by the reply. If VerifyData_V7 rejects the identifiers, it
        /// returns Guid.Empty without calling the service. Failures while building or sending are
        /// rethrown as OpusException.
        /// </summary>
        public Guid TandenTestRoundTrip_V7(string strUserSSN, int businessID, String organizationNo, string clinicID, string dentistID)
        {
            OPUS.DataAccess.Dental.TandenV7.ResponseType tt = null;
            if (this.VerifyData_V7(organizationNo, strUserSSN, clinicID, dentistID) == false)
            {
                return Guid.Empty;
            }
            try
            {
                TestRoundTripRequestType tempRequest = new TestRoundTripRequestType();
                // The service is created per call with the configured endpoint and default
                // timeout. The certificate must be added before the call so that the request is
                // made with it.
                TandenService service = new TandenService(this.UrlEndpoint, WSDefaultTimeout);
                service.ClientCertificates.Add(this.GetTandenCertificate_V7(businessID));
                // A fresh GUID is generated for every attempt, so repeated test calls never share
                // a request id.
                tempRequest.requestid = Guid.NewGuid().ToString();
                tempRequest.productname = this._productname;
                tempRequest.versionnumber = this._productVersion;
                // The organization number is sent with dashes and then spaces removed, so "12-34
                // 56" becomes "123456". The user id below has only its dashes removed.
                tempRequest.organizationnumber = organizationNo.Replace("-", "");
                tempRequest.organizationnumber = tempRequest.organizationnumber.Replace(" ", "");
                tempRequest.clinicid = clinicID;
                tempRequest.vendorname = _vendorname;
                tempRequest.userid = strUserSSN.Replace("-", "");
                // The invoked-interface field is the enum member's name as text, not its numeric
                // value.
                tempRequest.shsinvokedinterface = RequestTypeShsinvokedinterface.TestRoundTrip.ToString();
                tt = service.FKTVTestRoundTrip(tempRequest);

            }
            catch (Exception ex)
            {
                // Only exceptions raised inside the try are wrapped. The null-reply and
                // error-reply checks below throw their own OpusException directly.
                throw this.GetOpusException(ex);
            }
            if (tt == null)
            {
                throw new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
            }

            // The test is for the exact runtime type. An error reply is turned into an exception
            // by GetOpusException_V7 instead of returning a request id.
            if (tt.GetType() == typeof(OPUS.DataAccess.Dental.TandenV7.ErrorResponseType))
            {
                throw this.GetOpusException_V7(((OPUS.DataAccess.Dental.TandenV7.ErrorResponseType)tt), true);
            }
            // The returned GUID is parsed from the reply's requestid, so a reply id that is not a
            // GUID throws FormatException.
            return new Guid(tt.requestid);

        }
        #endregion





        #region GetTest Round Trip Response Methods
        /// <summary>
        /// Builds a "TestRoundTripResponse" table with one RequestID/ReceivedTime row per unhandled
        /// TestRoundTrip message of the business. Unlike the attachment reader, it adds a row for
        /// every message, with no empty-GUID filter and no request-id filter. Each payload is
        /// deserialized through the same binder, and its Item is cast to TestRoundTripResponseType.
        /// </summary>
        public DataSet GetTestRoundTripResponse_V7(int businessID)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = this.LoginInfo;

            MemoryStream tempMemStream = null;
            Object obj = null;
            OPUS.DataAccess.Dental.TandenV7.TestRoundTripResponseType testRoundTripResponse = null;

            DataSet ds = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.TestRoundTrip);

            DataSet dsToReturn = new DataSet();
            dsToReturn.Tables.Add(new DataTable("TestRoundTripResponse"));
            DataRow nyRad = null;

            dsToReturn.Tables["TestRoundTripResponse"].Columns.Add("RequestID", typeof(Guid));
            dsToReturn.Tables["TestRoundTripResponse"].Columns.Add("ReceivedTime", typeof(DateTime));


            for (int count = 0; count < ds.Tables["SeFKResponseMessage"].Rows.Count; count++)
            {
                // A row is created before deserializing. If deserializing or casting throws, the
                // row is never added and the call ends with that exception.
                nyRad = dsToReturn.Tables["TestRoundTripResponse"].NewRow();


                XmlSerializer ser = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV7.ResponseType));
                BinaryFormatter bf = new BinaryFormatter();
                bf.Binder = new BusinessLogicSerializationBinder();
                tempMemStream = new MemoryStream((byte[])ds.Tables["SeFKResponseMessage"].Rows[count]["XMLMessage"]);
                obj = bf.Deserialize(tempMemStream);
                testRoundTripResponse = (OPUS.DataAccess.Dental.TandenV7.TestRoundTripResponseType)GetMessageResponseType_V7(obj).Item;
                tempMemStream.Close();

                // The requestid string must be a valid GUID, or the Guid constructor throws.
                nyRad["RequestID"] = new Guid(testRoundTripResponse.requestid);
                nyRad["ReceivedTime"] = (DateTime)ds.Tables["SeFKResponseMessage"].Rows[count]["ReceivedTime"];

                dsToReturn.Tables["TestRoundTripResponse"].Rows.Add(nyRad);

            }
            return dsToReturn;
        }

        #endregion

        /// <summary>
        /// Processes the replies of one request: each Get…_V7 reader is narrowed to requestID,
        /// while the clinic's unhandled messages are loaded in full. Edits are made in memory on
        /// dsMessages through DataViews. Each attachment reply is registered through FileController
        /// in its own committed transaction. The last step saves dsMessages, if it changed, and
        /// marks the collected request IDs handled in one transaction. The method returns the
        /// edited dsMessages.
        /// </summary>
        public DataSet ProcessClaimResponses_V7(int businessID, string clinicID, Guid requestID)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = this.LoginInfo;
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = this.LoginInfo;
            SqlTransaction tran = null;
            SqlConnection conn = null;

            DataSet dsClaimResponse = new DataSet();
            DataSet dsMessages = new DataSet();
            DataSet dsPreassessmentResponse = new DataSet();
            DataSet dsPreassessmentSTBResponse = new DataSet();
            DataSet dsErrorResponse = new DataSet();
            DataSet dsAttachmentResponse = new DataSet();

            // All six DataSets are loaded before any matching starts. Every later pass indexes
            // tables by name, so each reader must return the table names used below.
            dsClaimResponse = GetSubmitClaimResponse_V7(businessID, requestID);
            dsMessages = this.GetUnHandledClaimMessageByClinicID_V7(clinicID);
            dsPreassessmentResponse = GetPreAssessmentClaimResponse_V7(businessID, requestID);
            dsPreassessmentSTBResponse = GetPreAssessmentSTBResponse_V7(businessID, requestID);
            dsErrorResponse = GetErrorResponse_V7(businessID, requestID);
            dsAttachmentResponse = GetAttachmentResponse_V7(businessID, requestID);

            // The views share the underlying tables. Values written through a DataRowView land in
            // dsMessages' rows, which is what HasChanges and UpdateSeClaimMessageTable_V7 see at
            // the end.
            DataView dvOriginalMessages = new DataView(dsMessages.Tables["SeClaimMessage"]);
            DataView dvOriginelTreatments = new DataView(dsMessages.Tables["SeClaimMessagetreatments"]);
            DataView dvItemResult = new DataView(dsClaimResponse.Tables["ItemResult"]);
            DataView dvPreassessmentItemResult = new DataView(dsPreassessmentResponse.Tables["ItemResult"]);
            DataView dvItemCommentary = new DataView(dsClaimResponse.Tables["CommentaryDetail"]);
            DataView dvPreassessmentItemCommentary = new DataView(dsPreassessmentResponse.Tables["CommentaryDetail"]);
            DataView dvPreassessmentSTBItemCommentary = new DataView(dsPreassessmentSTBResponse.Tables["CommentaryDetail"]);

            DataRow drTemp = null;
            // Gathers the request id of every reply that matched a message. It is a List, so a
            // request seen in several passes is added more than once and passed on as is.
            List<Guid> idsHandled = new List<Guid>();



            // Claim responses: copies claim id, mapped status, date and amount onto the matching
            // message and sets per-treatment results.
            foreach (DataRow tempRow in dsClaimResponse.Tables["ClaimResponse"].Rows)
            {
                drTemp = tempRow;
                // The three views are refiltered to this reply's RequestID. The value is quoted
                // because the filter compares against GUID text.
                dvOriginalMessages.RowFilter = "RequestID = '" + drTemp["RequestID"].ToString() + "'";
                dvItemResult.RowFilter = "RequestID = '" + drTemp["RequestID"].ToString() + "'";
                dvItemCommentary.RowFilter = "RequestID = '" + drTemp["RequestID"].ToString() + "'";
                // A reply with no matching message in this clinic's unhandled set is skipped and
                // not marked handled, so it stays pending for a later run.
                if (dvOriginalMessages.Count > 0)
                {
                    // A message whose FKResponse already equals OK keeps its status fields.
                    // Commentary below is still appended.
                    if (Functions.NotDBNullInt(dvOriginalMessages[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                    {
                        dvOriginalMessages[0]["ClaimID"] = drTemp["ClaimID"];
                        // The status text goes through GetFKResponseResultType_V7, for example "A"
                        // becomes 1 and an unknown letter becomes 0.
                        dvOriginalMessages[0]["FKResponse"] = GetFKResponseResultType_V7(drTemp["ClaimStatus"].ToString());
                        dvOriginalMessages[0]["FKResponseDate"] = drTemp["ReceivedTime"];
                        dvOriginalMessages[0]["FKResponseMessage"] = "";
                        // A null amount in the reply leaves the stored result amount unchanged.
                        if (drTemp["ClaimAmount"] != DBNull.Value)
                        {
                            dvOriginalMessages[0]["ClaimAmountResult"] = drTemp["ClaimAmount"];
                        }
                        // Treatment rows link to their message through SEClaimMessage_ID, while
                        // the message table's key is SEClaimMessageID.
                        dvOriginelTreatments.RowFilter = "SEClaimMessage_ID = " + dvOriginalMessages[0]["SEClaimMessageID"].ToString();
                        dvOriginalMessages[0]["Submitted"] = 1;
                        // SubmittedDate is set only the first time, so an earlier submission date
                        // survives later replies.
                        if (dvOriginalMessages[0]["SubmittedDate"] == DBNull.Value)
                        {
                            dvOriginalMessages[0]["SubmittedDate"] = drTemp["ReceivedTime"];
                        }
                        // Every treatment is first reset to "A" with an empty comment. Treatments
                        // that get no item result below keep that accepted state.
                        for (int iCount = 0; iCount < dvOriginelTreatments.Count; iCount++)
                        {
                            dvOriginelTreatments[iCount]["SubmitResult"] = "A";
                            dvOriginelTreatments[iCount]["SubmitResultComment"] = "";
                        }
                        for (int iCount = 0; iCount < dvItemResult.Count; iCount++)
                        {
                            // The treatment view is narrowed to the one treatment whose ItemID
                            // matches this item result. Only the first match is updated.
                            dvOriginelTreatments.RowFilter = "SEClaimMessage_ID = " + dvOriginalMessages[0]["SeClaimMessageID"].ToString() + " and ItemID = " + dvItemResult[iCount]["ItemID"].ToString();
                            if (dvOriginelTreatments.Count > 0)
                            {
                                dvOriginelTreatments[0]["SubmitResult"] = dvItemResult[iCount]["ItemStatus"];
                                DataRowView rowView = dvOriginelTreatments[0];
                                // The reimbursement comment is appended to the existing comment
                                // rather than replacing it. Two item results for the same ItemID
                                // are joined with no separator.
                                rowView["SubmitResultComment"] = rowView["SubmitResultComment"] + Functions.NotDBNullString(dvItemResult[iCount]["ReimbursementComment"]);
                            }

                        }
                    }
                    // Each commentary line is appended with a trailing newline, whatever the
                    // message's status.
                    if (dvItemCommentary.Count > 0)
                    {
                        for (int iCount = 0; iCount < dvItemCommentary.Count; iCount++)
                        {
                            DataRowView rowView = dvOriginalMessages[0];
                            rowView["FKResponseCommentary"] = rowView["FKResponseCommentary"].ToString() + dvItemCommentary[iCount]["Commentary"] + Environment.NewLine;
                        }
                    }
                    idsHandled.Add(new Guid(drTemp["RequestID"].ToString()));
                }
            }

            // Pre-assessment responses: status fields change only when the reply has item results.
            // Unlike the claim pass, treatments are not reset first, and the message text and
            // amount are untouched.
            for (int count = 0; count < dsPreassessmentResponse.Tables["PreAssessmentClaimResponse"].Rows.Count; count++)
            {
                drTemp = dsPreassessmentResponse.Tables["PreAssessmentClaimResponse"].Rows[count];
                dvOriginalMessages.RowFilter = "RequestID = '" + drTemp["RequestID"].ToString() + "'";
                dvPreassessmentItemResult.RowFilter = "RequestID = '" + drTemp["RequestID"].ToString() + "'";
                dvPreassessmentItemCommentary.RowFilter = "RequestID = '" + drTemp["RequestID"].ToString() + "'";
                if (dvOriginalMessages.Count > 0)
                {
                    // Without item results, only commentary is appended and the request is still
                    // marked handled.
                    if (dvPreassessmentItemResult.Count > 0)
                    {
                        if (Functions.NotDBNullInt(dvOriginalMessages[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                        {
                            // This filter on the message id is replaced inside the loop below
                            // before any treatment is read, so the per-item filter is the one
                            // used.
                            dvOriginelTreatments.RowFilter = "SEClaimMessage_ID = " + dvOriginalMessages[0]["SEClaimMessageID"].ToString();
                            dvOriginalMessages[0]["ClaimID"] = drTemp["ClaimID"];
                            dvOriginalMessages[0]["FKResponse"] = GetFKResponseResultType_V7(drTemp["ClaimStatus"].ToString());
                            dvOriginalMessages[0]["FKResponseDate"] = drTemp["ReceivedTime"];
                            dvOriginalMessages[0]["Submitted"] = 1;
                            if (dvOriginalMessages[0]["SubmittedDate"] == DBNull.Value)
                            {
                                dvOriginalMessages[0]["SubmittedDate"] = drTemp["ReceivedTime"];
                            }

                            for (int iCount = 0; iCount < dvPreassessmentItemResult.Count; iCount++)
                            {
                                dvOriginelTreatments.RowFilter = "SEClaimMessage_ID = " + dvOriginalMessages[0]["SeClaimMessageID"].ToString() + " and ItemID = " + dvPreassessmentItemResult[iCount]["ItemID"].ToString();
                                if (dvOriginelTreatments.Count > 0)
                                {
                                    dvOriginelTreatments[0]["SubmitResult"] = dvPreassessmentItemResult[iCount]["ItemStatus"];
                                    DataRowView rowView = dvOriginelTreatments[0];
                                    rowView["SubmitResultComment"] = rowView["SubmitResultComment"] + Functions.NotDBNullString(dvPreassessmentItemResult[iCount]["ReimbursementComment"]);
                                }

                            }
                        }
                    }
                    if (dvPreassessmentItemCommentary.Count > 0)
                    {
                        for (int iCount = 0; iCount < dvPreassessmentItemCommentary.Count; iCount++)
                        {
                            DataRowView rowView = dvOriginalMessages[0];
                            rowView["FKResponseCommentary"] = rowView["FKResponseCommentary"].ToString() + dvPreassessmentItemCommentary[iCount]["Commentary"] + Environment.NewLine;
                        }
                    }
                    idsHandled.Add(new Guid(drTemp["RequestID"].ToString()));
                }
            }

            // STB responses: the message's ClaimID takes PatientSTBId and its status comes from
            // PatientSTBStatus. No treatment rows are changed.
            for (int count = 0; count < dsPreassessmentSTBResponse.Tables["PreAssessmentSTBResponse"].Rows.Count; count++)
            {
                drTemp = dsPreassessmentSTBResponse.Tables["PreAssessmentSTBResponse"].Rows[count];
                dvOriginalMessages.RowFilter = "RequestID = '" + drTemp["RequestID"].ToString() + "'";
                dvPreassessmentSTBItemCommentary.RowFilter = "RequestID = '" + drTemp["RequestID"].ToString() + "'";
                if (dvOriginalMessages.Count > 0)
                {
                    if (Functions.NotDBNullInt(dvOriginalMessages[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                    {
                        dvOriginalMessages[0]["ClaimID"] = drTemp["PatientSTBId"];
                        dvOriginalMessages[0]["FKResponse"] = GetFKResponseResultType_V7(drTemp["PatientSTBStatus"].ToString());
                        dvOriginalMessages[0]["FKResponseDate"] = drTemp["ReceivedTime"];
                        dvOriginalMessages[0]["Submitted"] = 1;
                        if (dvOriginalMessages[0]["SubmittedDate"] == DBNull.Value)
                        {
                            dvOriginalMessages[0]["SubmittedDate"] = drTemp["ReceivedTime"];
                        }

                    }

                    if (dvPreassessmentSTBItemCommentary.Count > 0)
                    {
                        for (int iCount = 0; iCount < dvPreassessmentSTBItemCommentary.Count; iCount++)
                        {
                            DataRowView rowView = dvOriginalMessages[0];
                            rowView["FKResponseCommentary"] = rowView["FKResponseCommentary"].ToString() + dvPreassessmentSTBItemCommentary[iCount]["Commentary"] + Environment.NewLine;
                        }
                    }
                    idsHandled.Add(new Guid(drTemp["RequestID"].ToString()));
                }
            }


            DataRow dataRow = null;
            // Error responses: a matched message that is not OK becomes NotOk and stores the error
            // text. Every treatment of the message is marked "D".
            for (int count = 0; count < dsErrorResponse.Tables["ErrorResponse"].Rows.Count; count++)
            {
                dataRow = dsErrorResponse.Tables["ErrorResponse"].Rows[count];
                dvOriginalMessages.RowFilter = "RequestID = '" + dataRow["RequestID"].ToString() + "'";
                if (dvOriginalMessages.Count > 0)
                {
                    // The filter names the column SeClaimMessage_ID. DataTable column lookup by
                    // name falls back to a case-insensitive match, which is how the differently
                    // cased names used in this method resolve.
                    dvOriginelTreatments.RowFilter = "SeClaimMessage_ID = " + dvOriginalMessages[0]["SeClaimMessageID"].ToString();
                    if (Functions.NotDBNullInt(dvOriginalMessages[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                    {
                        dvOriginalMessages[0]["FkResponseMessage"] = dataRow["ErrorText"];
                        dvOriginalMessages[0]["FKResponse"] = FKResponseResultType.NotOk;
                        dvOriginalMessages[0]["FKResponseDate"] = dataRow["ReceivedTime"];
                        // ErrorCode is compared as text, so only the exact string "002" matches,
                        // not "2". That code clears Submitted and SubmittedDate and sets
                        // TechnicalError in place of NotOk.
                        if (Functions.NotDBNullString(dataRow["ErrorCode"]) == "002")
                        {
                            dvOriginalMessages[0]["Submitted"] = 0;
                            dvOriginalMessages[0]["SubmittedDate"] = DBNull.Value;
                            dvOriginalMessages[0]["FKResponseDate"] = dataRow["ReceivedTime"];
                            dvOriginalMessages[0]["FKResponse"] = FKResponseResultType.TechnicalError;
                        }
                        // "004" replaces the status with FKInternalError but keeps the Submitted
                        // flag as it was.
                        if (Functions.NotDBNullString(dataRow["ErrorCode"]) == "004")
                        {
                            dvOriginalMessages[0]["FKResponse"] = FKResponseResultType.FKInternalError;
                        }
                        for (int iCount = 0; iCount < dvOriginelTreatments.Count; iCount++)
                        {
                            dvOriginelTreatments[iCount]["SubmitResult"] = "D";
                            // The raw ErrorText value is copied, so a null error text becomes
                            // DBNull in the comment.
                            dvOriginelTreatments[iCount]["SubmitResultComment"] = dataRow["ErrorText"];
                        }
                    }
                    idsHandled.Add(new Guid(dataRow["RequestID"].ToString()));
                }
            }

            DataRow dataRow_attachmentResponse = null;
            // Attachment responses: a matched message that is not OK becomes NotOk, and all its
            // treatments become "D" with a fixed comment. The reply is then registered with
            // FileController.
            for (int count = 0; count < dsAttachmentResponse.Tables["AttachmentResponse"].Rows.Count; count++)
            {
                dataRow_attachmentResponse = dsAttachmentResponse.Tables["AttachmentResponse"].Rows[count];

                dvOriginalMessages.RowFilter = "RequestID = '" + dataRow_attachmentResponse["RequestID"].ToString() + "'";
                if (dvOriginalMessages.Count > 0)
                {
                    dvOriginelTreatments.RowFilter = "SeClaimMessage_ID = " + dvOriginalMessages[0]["SeClaimMessageID"].ToString();
                    if (Functions.NotDBNullInt(dvOriginalMessages[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                    {
                        dvOriginalMessages[0]["FKResponse"] = FKResponseResultType.NotOk;
                        dvOriginalMessages[0]["FKResponseDate"] = dataRow_attachmentResponse["ReceivedTime"];
                        for (int iCount = 0; iCount < dvOriginelTreatments.Count; iCount++)
                        {
                            dvOriginelTreatments[iCount]["SubmitResult"] = "D";
                            dvOriginelTreatments[iCount]["SubmitResultComment"] = "Error in ProcessClaim";
                        }
                    }
                    Guid requestId = new Guid(dataRow_attachmentResponse["RequestID"].ToString());

                    // Each attachment reply opens, commits and closes its own connection here,
                    // separately from the final save. A later failure in the final transaction
                    // does not undo these registrations.
                    conn = new SqlConnection(this.LoginInfo.ConnectionString);
                    conn.Open();
                    tran = conn.BeginTransaction();
                    FileController fileController = new FileController();
                    fileController.SetTransactionContext(tran);
                    // The message id is parsed from the matched message row. The last two
                    // arguments are fixed values.
                    fileController.RegisterFKFileItemResponse(requestId, int.Parse(dvOriginalMessages[0]["SeClaimMessageID"].ToString()), 2, 1000);
                    tran.Commit();
                    conn.Close();
                    // Clearing tran ensures that the catch below never calls Rollback on this
                    // already committed transaction, for example if the next connection fails to
                    // open.
                    tran = null;
        
                    idsHandled.Add(requestId);
                }

            }

            // The final save runs in one transaction. The changed message rows, if any, are
            // written first, and then idsHandled is marked, so both succeed or both are rolled
            // back.
            try
            {
                // When no row changed, the message update is skipped, but the collected request
                // IDs are still marked handled.
                if (dsMessages.HasChanges() == true)
                {
                    conn = new SqlConnection(this.LoginInfo.ConnectionString);
                    conn.Open();
                    tran = conn.BeginTransaction();
                    this.UpdateSeClaimMessageTable_V7(ref conn, ref tran, ref dsMessages);
                    modifier.SaveHandledFKResponseMessages_V3(ref conn, ref tran, idsHandled);
                    tran.Commit();
                }
                else
                {
                    conn = new SqlConnection(this.LoginInfo.ConnectionString);
                    conn.Open();
                    tran = conn.BeginTransaction();
                    modifier.SaveHandledFKResponseMessages_V3(ref conn, ref tran, idsHandled);
                    tran.Commit();
                }
                // The returned DataSet holds the in-memory edits made above, in the state the save
                // left it.
                return dsMessages;
            }
            catch (Exception e)
            {
                // tran is null if the failure came before BeginTransaction. The connection is
                // closed in finally either way.
                if (tran != null)
                    tran.Rollback();
                throw e;
            }
            finally
            {
                if (conn != null)
                    conn.Close();
            }
        }

        /// <summary>
        /// Processes every pending reply of the business, not just one request, applying the same
        /// claim, pre-assessment, STB and error passes as the request-specific overload. Attachment
        /// replies only have their request ids marked handled and leave the messages unchanged.
        /// Error replies are also matched against sent attachments, and each match is registered
        /// through FileController with its numeric error code. Everything is saved in one final
        /// transaction, and the edited dsMessages is returned.
        /// </summary>
        public DataSet ProcessClaimResponses_V7(int businessID, string clinicID)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = this.LoginInfo;
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = this.LoginInfo;
            SqlTransaction tran = null;
            SqlConnection conn = null;
            
            DataSet dsClaimResponse = new DataSet();
            DataSet dsMessages = new DataSet();
            DataSet dsPreassessmentResponse = new DataSet();
            DataSet dsPreassessmentSTBResponse = new DataSet();
            DataSet dsErrorResponse = new DataSet();
            DataSet dsAttachmentResponse = new DataSet();
            DataSet dsSentAttachments = new DataSet();

            // These one-argument readers delegate with Guid.Empty. dsSentAttachments is only used
            // by the extra error-to-attachment pass near the end.
            dsClaimResponse = GetSubmitClaimResponse_V7(businessID);
            dsMessages = this.GetUnHandledClaimMessageByClinicID_V7(clinicID);
            dsPreassessmentResponse = GetPreAssessmentClaimResponse_V7(businessID);
            dsPreassessmentSTBResponse = GetPreAssessmentSTBResponse_V7(businessID);
            dsErrorResponse = GetErrorResponse_V7(businessID);
            dsAttachmentResponse = GetAttachmentResponse_V7(businessID);
            dsSentAttachments = GetSentAttachments_V7(businessID);

            DataView dvOriginalMessages = new DataView(dsMessages.Tables["SeClaimMessage"]);
            DataView dvOriginelTreatments = new DataView(dsMessages.Tables["SeClaimMessagetreatments"]);
            DataView dvItemResult = new DataView(dsClaimResponse.Tables["ItemResult"]);
            DataView dvPreassessmentItemResult = new DataView(dsPreassessmentResponse.Tables["ItemResult"]);
            DataView dvItemCommentary = new DataView(dsClaimResponse.Tables["CommentaryDetail"]);
            DataView dvPreassessmentItemCommentary = new DataView(dsPreassessmentResponse.Tables["CommentaryDetail"]);
            DataView dvPreassessmentSTBItemCommentary = new DataView(dsPreassessmentSTBResponse.Tables["CommentaryDetail"]);

            DataRow drTemp = null;
            List<Guid> idsHandled = new List<Guid>();

            // Claim responses: same rules as in the request-specific overload. Non-OK messages
            // take claim id, mapped status, date and amount, and treatments are reset to "A" and
            // then set per item result.
            foreach (DataRow tempRow in dsClaimResponse.Tables["ClaimResponse"].Rows)
            {
                drTemp = tempRow;
                dvOriginalMessages.RowFilter = "RequestID = '" + drTemp["RequestID"].ToString() + "'";
                dvItemResult.RowFilter = "RequestID = '" + drTemp["RequestID"].ToString() + "'";
                dvItemCommentary.RowFilter = "RequestID = '" + drTemp["RequestID"].ToString() + "'";
                if (dvOriginalMessages.Count > 0)
                {
                    // Status fields are rewritten only while the message is not yet OK. Commentary
                    // is appended regardless.
                    if (Functions.NotDBNullInt(dvOriginalMessages[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                    {
                        dvOriginalMessages[0]["ClaimID"] = drTemp["ClaimID"];
                        dvOriginalMessages[0]["FKResponse"] = GetFKResponseResultType_V7(drTemp["ClaimStatus"].ToString());
                        dvOriginalMessages[0]["FKResponseDate"] = drTemp["ReceivedTime"];
                        dvOriginalMessages[0]["FKResponseMessage"] = "";
                        if (drTemp["ClaimAmount"] != DBNull.Value)
                        {
                            dvOriginalMessages[0]["ClaimAmountResult"] = drTemp["ClaimAmount"];
                        }
                        dvOriginalMessages[0]["Submitted"] = 1;
                        if (dvOriginalMessages[0]["SubmittedDate"] == DBNull.Value)
                        {
                            dvOriginalMessages[0]["SubmittedDate"] = drTemp["ReceivedTime"];
                        }
                        // Here the treatment filter is set after the submission fields, but it is
                        // still applied before the reset loop that depends on it.
                        dvOriginelTreatments.RowFilter = "SEClaimMessage_ID = " + dvOriginalMessages[0]["SEClaimMessageID"].ToString();
                        for (int iCount = 0; iCount < dvOriginelTreatments.Count; iCount++)
                        {
                            dvOriginelTreatments[iCount]["SubmitResult"] = "A";
                            dvOriginelTreatments[iCount]["SubmitResultComment"] = "";
                        }
                        for (int iCount = 0; iCount < dvItemResult.Count; iCount++)
                        {
                            // Each item result narrows the view to the treatment with the same
                            // ItemID, and only the first match receives the status and comment.
                            dvOriginelTreatments.RowFilter = "SEClaimMessage_ID = " + dvOriginalMessages[0]["SeClaimMessageID"].ToString() + " and ItemID = " + dvItemResult[iCount]["ItemID"].ToString();
                            if (dvOriginelTreatments.Count > 0)
                            {
                                dvOriginelTreatments[0]["SubmitResult"] = dvItemResult[iCount]["ItemStatus"];
                                DataRowView rowView = dvOriginelTreatments[0];
                                rowView["SubmitResultComment"] = rowView["SubmitResultComment"] + Functions.NotDBNullString(dvItemResult[iCount]["ReimbursementComment"]);
                            }

                        }
                    }
                    // Each commentary line is added to FKResponseCommentary followed by a newline.
                    if (dvItemCommentary.Count > 0)
                    {
                        for (int iCount = 0; iCount < dvItemCommentary.Count; iCount++)
                        {
                            DataRowView rowView = dvOriginalMessages[0];
                            rowView["FKResponseCommentary"] = rowView["FKResponseCommentary"].ToString() + dvItemCommentary[iCount]["Commentary"] + Environment.NewLine;
                        }
                    }
                    idsHandled.Add(new Guid(drTemp["RequestID"].ToString()));
                }
            }

            // Pre-assessment responses: status and treatment results change only when item results
            // exist for the request, and treatments are not reset first.
            for (int count = 0; count < dsPreassessmentResponse.Tables["PreAssessmentClaimResponse"].Rows.Count; count++)
            {
                drTemp = dsPreassessmentResponse.Tables["PreAssessmentClaimResponse"].Rows[count];
                dvOriginalMessages.RowFilter = "RequestID = '" + drTemp["RequestID"].ToString() + "'";
                dvPreassessmentItemResult.RowFilter = "RequestID = '" + drTemp["RequestID"].ToString() + "'";
                dvPreassessmentItemCommentary.RowFilter = "RequestID = '" + drTemp["RequestID"].ToString() + "'";
                if (dvOriginalMessages.Count > 0)
                {
                    if (dvPreassessmentItemResult.Count > 0)
                    {
                        if (Functions.NotDBNullInt(dvOriginalMessages[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                        {
                            dvOriginelTreatments.RowFilter = "SEClaimMessage_ID = " + dvOriginalMessages[0]["SEClaimMessageID"].ToString();
                            dvOriginalMessages[0]["ClaimID"] = drTemp["ClaimID"];
                            dvOriginalMessages[0]["FKResponse"] = GetFKResponseResultType_V7(drTemp["ClaimStatus"].ToString());
                            dvOriginalMessages[0]["FKResponseDate"] = drTemp["ReceivedTime"];
                            dvOriginalMessages[0]["Submitted"] = 1;
                            if (dvOriginalMessages[0]["SubmittedDate"] == DBNull.Value)
                            {
                                dvOriginalMessages[0]["SubmittedDate"] = drTemp["ReceivedTime"];
                            }

                            for (int iCount = 0; iCount < dvPreassessmentItemResult.Count; iCount++)
                            {
                                dvOriginelTreatments.RowFilter = "SEClaimMessage_ID = " + dvOriginalMessages[0]["SeClaimMessageID"].ToString() + " and ItemID = " + dvPreassessmentItemResult[iCount]["ItemID"].ToString();
                                if (dvOriginelTreatments.Count > 0)
                                {
                                    dvOriginelTreatments[0]["SubmitResult"] = dvPreassessmentItemResult[iCount]["ItemStatus"];
                                    DataRowView rowView = dvOriginelTreatments[0];
                                    rowView["SubmitResultComment"] = rowView["SubmitResultComment"] + Functions.NotDBNullString(dvPreassessmentItemResult[iCount]["ReimbursementComment"]);
                                }

                            }
                        }
                    }
                    if (dvPreassessmentItemCommentary.Count > 0)
                    {
                        for (int iCount = 0; iCount < dvPreassessmentItemCommentary.Count; iCount++)
                        {
                            DataRowView rowView = dvOriginalMessages[0];
                            rowView["FKResponseCommentary"] = rowView["FKResponseCommentary"].ToString() + dvPreassessmentItemCommentary[iCount]["Commentary"] + Environment.NewLine;
                        }
                    }
                    idsHandled.Add(new Guid(drTemp["RequestID"].ToString()));
                }
            }

            // STB responses: ClaimID comes from PatientSTBId and the status from PatientSTBStatus
            // mapped through GetFKResponseResultType_V7. Treatments are unchanged.
            for (int count = 0; count < dsPreassessmentSTBResponse.Tables["PreAssessmentSTBResponse"].Rows.Count; count++)
            {
                drTemp = dsPreassessmentSTBResponse.Tables["PreAssessmentSTBResponse"].Rows[count];
                dvOriginalMessages.RowFilter = "RequestID = '" + drTemp["RequestID"].ToString() + "'";
                dvPreassessmentSTBItemCommentary.RowFilter = "RequestID = '" + drTemp["RequestID"].ToString() + "'";
                if (dvOriginalMessages.Count > 0)
                {
                    if (Functions.NotDBNullInt(dvOriginalMessages[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                    {
                        dvOriginalMessages[0]["ClaimID"] = drTemp["PatientSTBId"];
                        dvOriginalMessages[0]["FKResponse"] = GetFKResponseResultType_V7(drTemp["PatientSTBStatus"].ToString());
                        dvOriginalMessages[0]["FKResponseDate"] = drTemp["ReceivedTime"];
                        dvOriginalMessages[0]["Submitted"] = 1;
                        if (dvOriginalMessages[0]["SubmittedDate"] == DBNull.Value)
                        {
                            dvOriginalMessages[0]["SubmittedDate"] = drTemp["ReceivedTime"];
                        }

                    }

                    if (dvPreassessmentSTBItemCommentary.Count > 0)
                    {
                        for (int iCount = 0; iCount < dvPreassessmentSTBItemCommentary.Count; iCount++)
                        {
                            DataRowView rowView = dvOriginalMessages[0];
                            rowView["FKResponseCommentary"] = rowView["FKResponseCommentary"].ToString() + dvPreassessmentSTBItemCommentary[iCount]["Commentary"] + Environment.NewLine;
                        }
                    }
                    idsHandled.Add(new Guid(drTemp["RequestID"].ToString()));
                }
            }


            DataRow dataRow = null;
            // Error responses: "002" reverts the submission and sets TechnicalError, "004" sets
            // FKInternalError, and any other code leaves NotOk. All treatments of the message
            // become "D".
            for (int count = 0; count < dsErrorResponse.Tables["ErrorResponse"].Rows.Count; count++)
            {
                dataRow = dsErrorResponse.Tables["ErrorResponse"].Rows[count];
                dvOriginalMessages.RowFilter = "RequestID = '" + dataRow["RequestID"].ToString() + "'";
                if (dvOriginalMessages.Count > 0)
                {
                    dvOriginelTreatments.RowFilter = "SeClaimMessage_ID = " + dvOriginalMessages[0]["SeClaimMessageID"].ToString();
                    if (Functions.NotDBNullInt(dvOriginalMessages[0]["FKResponse"]) != (int)FKResponseResultType.OK)
                    {
                        dvOriginalMessages[0]["FkResponseMessage"] = dataRow["ErrorText"];
                        dvOriginalMessages[0]["FKResponse"] = FKResponseResultType.NotOk;
                        dvOriginalMessages[0]["FKResponseDate"] = dataRow["ReceivedTime"];
                        if (Functions.NotDBNullString(dataRow["ErrorCode"]) == "002")
                        {
                            dvOriginalMessages[0]["Submitted"] = 0;
                            dvOriginalMessages[0]["SubmittedDate"] = DBNull.Value;
                            dvOriginalMessages[0]["FKResponseDate"] = dataRow["ReceivedTime"];
                            dvOriginalMessages[0]["FKResponse"] = FKResponseResultType.TechnicalError;
                        }
                        if (Functions.NotDBNullString(dataRow["ErrorCode"]) == "004")
                        {
                            dvOriginalMessages[0]["FKResponse"] = FKResponseResultType.FKInternalError;
                        }
                        for (int iCount = 0; iCount < dvOriginelTreatments.Count; iCount++)
                        {
                            dvOriginelTreatments[iCount]["SubmitResult"] = "D";
                            // The error text passes through NotDBNullString before it is stored as
                            // the treatment comment.
                            dvOriginelTreatments[iCount]["SubmitResultComment"] = Functions.NotDBNullString(dataRow["ErrorText"]);
                        }
                    }
                    idsHandled.Add(new Guid(dataRow["RequestID"].ToString()));
                }
            }

            DataRow dataRow_attachmentResponse = null;
            // In this overload, attachment replies are only collected as handled and do not change
            // any message or treatment.
            for (int count = 0; count < dsAttachmentResponse.Tables["AttachmentResponse"].Rows.Count; count++)
            {
                dataRow_attachmentResponse = dsAttachmentResponse.Tables["AttachmentResponse"].Rows[count];
                idsHandled.Add(new Guid(dataRow_attachmentResponse["RequestID"].ToString()));

            }


            DataRow dataRow_sentAttachments = null;
            // Sent attachments are matched by RequestID against the error replies, so an error for
            // an attachment request is routed to FileController.
            DataView dvSentAttachments = new DataView(dsSentAttachments.Tables[0]);
            // The error replies are walked a second time. A request matched both to a message and
            // to a sent attachment is added to idsHandled twice.
            for (int count = 0; count < dsErrorResponse.Tables["ErrorResponse"].Rows.Count; count++)
            {
                dataRow_sentAttachments = dsErrorResponse.Tables["ErrorResponse"].Rows[count];
                dvSentAttachments.RowFilter = "RequestID = '" + dataRow_sentAttachments["RequestID"].ToString() + "'";
                if (dvSentAttachments.Count > 0)
                {
                    // Convert.ToInt32 parses the text code, so "002" becomes 2. A DBNull ErrorCode
                    // throws InvalidCastException.
                    int errorCode = Convert.ToInt32(dataRow_sentAttachments["ErrorCode"]);
                    Guid requestId = new Guid(dvSentAttachments[0]["RequestID"].ToString());
                    FileController fileController = new FileController();
                    // No transaction has been opened yet in this method, so tran is still null
                    // when it is handed to the controller.
                    fileController.SetTransactionContext(tran);
                    // The message id comes from the sent-attachment row's
                    // SeClaimMessage_SeClaimMessageID column, and the parsed error code is passed
                    // on.
                    fileController.RegisterFKFileItemResponse(requestId, int.Parse(dvSentAttachments[0]["SeClaimMessage_SeClaimMessageID"].ToString()), errorCode);
                    idsHandled.Add(requestId);
                }
            }
            // Same final save as the request-specific overload. Changed message rows and the
            // handled ids are written in one transaction that is rolled back on any exception.
            try
            {
                if (dsMessages.HasChanges() == true)
                {
                    conn = new SqlConnection(this.LoginInfo.ConnectionString);
                    conn.Open();
                    tran = conn.BeginTransaction();
                    this.UpdateSeClaimMessageTable_V7(ref conn, ref tran, ref dsMessages);
                    modifier.SaveHandledFKResponseMessages_V3(ref conn, ref tran, idsHandled);
                    tran.Commit();
                }
                else
                {
                    conn = new SqlConnection(this.LoginInfo.ConnectionString);
                    conn.Open();
                    tran = conn.BeginTransaction();
                    modifier.SaveHandledFKResponseMessages_V3(ref conn, ref tran, idsHandled);
                    tran.Commit();
                }
                return dsMessages;
            }
            catch (Exception e)
            {
                // Rollback runs only if BeginTransaction was reached. The connection is closed in
                // finally in every case.
                if(tran != null)
                    tran.Rollback();
                throw e;
            }
            finally
            {
                if (conn != null)
                    conn.Close();
            }
        }
    }
}
