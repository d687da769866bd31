/*
 * Reconciles stored dental-care contract responses and error responses for a business with a
 * clinic's contracts, then saves the outcome. ProcessDentalCareContractResponses_V3 loads three
 * DataSets and matches rows by RequestID through DataView filters. It writes contract IDs,
 * statuses and commentaries into the contract DataSet and collects the GUIDs of the requests it
 * matched. It then saves the changed contracts and marks those requests handled inside one
 * transaction, so both commit or both roll back. GetAttachmentResponse_V3 turns binary-serialized
 * attachment responses into a small table of request IDs and receive times.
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
        #region Process Methods

        

        /// <summary>
        /// Executed when Dentalcare request 
        /// 'GetDentalCareContractsByClinic' are sent
        /// No DataAccessObject. Processes the raw response DataSet
        /// (SeFKResponseMessage) and saves the FK-Validated contracts
        /// </summary>
        /// <returns>returns the DCC DataSet of the clinic</returns>
        public virtual DataSet ProcessDentalCareContractResponses_V3(int businessID, string clinicID)
        {
            // Fetchers, modifiers
            TandenFetcher fetcher = new TandenFetcher();
            TandenModifier tandenModifier = new TandenModifier();

            SqlTransaction transaction = null;
            SqlConnection connection = null;

            // Both helpers get the caller's login info, so their queries and saves use the same
            // connection string as this facade.
            fetcher.LoginInfo = this.LoginInfo;
            tandenModifier.LoginInfo = this.LoginInfo;

            // step 1a
            // get the unprocessed dcc responses

            List<short> removedRespStatuses = new List<short>();
            removedRespStatuses.Add(-1);

            DataSet dsResponses = this.GetDentalCareContractResponse_V3( businessID);

            // step 1b 
            // Get the Unvalidated DCC's of the clinic

            DataSet dsDCCs = GetDentalCareContractsByClinicID_V3(clinicID, removedRespStatuses);

            // step 1c
            // get the errorResponses

            DataSet dsErrorResponses = GetErrorResponse_V3( businessID);

            // The views share the underlying tables, so edits made through dvDCC and dvDCCMsg
            // change dsDCCs directly and show up in HasChanges below.
            DataView dvDCC = new DataView(dsDCCs.Tables["SeDentalCareContract"]);
            DataView dvDCCMsg = new DataView(dsDCCs.Tables["SeDentalCareContractMessage"]);
            DataView dvCommentaries = new DataView(dsResponses.Tables["CommentaryDetails"]);

            // step 2
            // Procesing only the requestID's and saving contractID's

            DataRow response = null;

            // Only requests that matched a local message are collected here, and only those are
            // later marked handled; unmatched responses stay unhandled.
            List<Guid> handledRequests = new List<Guid>();

            for (int i = 0; i < dsResponses.Tables["ContractResponse"].Rows.Count; i++)
            {
                response = dsResponses.Tables["ContractResponse"].Rows[i];
                // The RequestID is quoted as a string literal, so a RequestID of abc gives the
                // filter " RequestID = 'abc'"; the commentary view is narrowed to the same
                // request.
                dvDCCMsg.RowFilter = " RequestID = '" + response["RequestID"].ToString() + "'";
                dvCommentaries.RowFilter = " RequestID = '" + response["RequestID"].ToString() + "'";

                if (dvDCCMsg.Count > 0)
                {
                    // A message is overwritten only if it is not yet OK, or if it is OK but
                    // waiting for manual handling; an already-accepted message keeps its values.
                    if (Functions.NotDBNullInt(dvDCCMsg[0]["ReceivedStatus"]) != (int)FKResponseResultType.OK || Functions.NotDBNullInt(dvDCCMsg[0]["RfrStatus"]) == (int)FKRfrStatus.ManualHandling)
                    {
                        // Narrows the contracts to the one row with both this contract ID and
                        // message ID; dvDCC[0] requires that row to exist.
                        dvDCC.RowFilter = " SeDentalCareContractID = " + dvDCCMsg[0]["SeDentalCareContract_ID"].ToString() + " AND SeDentalCareContractMessageID = " + dvDCCMsg[0]["SeDentalCareContractMessageID"].ToString();
                        dvDCC[0]["DentalCareContractID"] = response["ContractID"];
                        dvDCCMsg[0]["ReceivedStatus"] = (int)FKResponseResultType.OK;
                        dvDCCMsg[0]["ReceivedDate"] = response["ReceivedTime"];
                        // Clearing the text removes any error message left by an earlier failed
                        // attempt.
                        dvDCCMsg[0]["ResponseMessage"] = "";
                        dvDCCMsg[0]["ATBResponse"] = response["AtbUsageTotal"];
                        dvDCCMsg[0]["RfrStatus"] = response["RfrStatus"];
                        dvDCCMsg[0]["RfrID"] = response["RfrId"];
                    }

                    if (dvCommentaries.Count > 0)
                    {
                        for (int j = 0; j < dvCommentaries.Count; j++)
                        {
                            // Each commentary is appended with a line break, so an empty field
                            // plus commentaries A and B becomes "A" newline "B" newline; a DBNull
                            // field converts to an empty string.
                            dvDCCMsg[0]["FKResponseCommentary"] = (dvDCCMsg[0]["FKResponseCommentary"]?.ToString()) + dvCommentaries[j]["Commentary"]?.ToString() + Environment.NewLine;
                        }
                    }

                    // new Guid throws if the stored RequestID is not a GUID string.
                    handledRequests.Add(new Guid(response["RequestID"].ToString()));
                }
            }

            // Process error messages, set status of error messages fixed als verwerkt.
            DataRow errorResponse = null;

            for (int i = 0; i < dsErrorResponses.Tables["ErrorResponse"].Rows.Count; i++)
            {
                errorResponse = dsErrorResponses.Tables["ErrorResponse"].Rows[i];
                dvDCCMsg.RowFilter = "RequestID = '" + errorResponse["RequestID"].ToString() + "'";
                // The OK check means a success set in the loop above wins over an error for the
                // same request in this batch.
                if (dvDCCMsg.Count > 0 && Functions.NotDBNullInt(dvDCCMsg[0]["ReceivedStatus"]) != (int)FKResponseResultType.OK)
                {
                    dvDCCMsg[0]["ResponseMessage"] = errorResponse["ErrorText"];
                    dvDCCMsg[0]["ReceivedStatus"] = FKResponseResultType.NotOk;
                    dvDCCMsg[0]["ReceivedDate"] = errorResponse["ReceivedTime"];
                    handledRequests.Add(new Guid(errorResponse["RequestID"].ToString()));
                }
            }


            // Both branches mark the collected requests handled; contracts are saved first only
            // when something changed, so a rollback undoes the save and the marking together.
            try
            {
                if (dsDCCs.HasChanges())
                {
                    connection = new SqlConnection(this.LoginInfo.ConnectionString);
                    connection.Open();
                    transaction = connection.BeginTransaction();

                    //step 3
                    // Transactional save the modified DCC's

                    SaveDentalCareContract_V3(dsDCCs, ref transaction,ref connection);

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

                return dsDCCs;
            }
            catch (Exception ex)
            {
                // The transaction exists only after BeginTransaction succeeds, so a failure while
                // opening the connection skips the rollback.
                if (transaction != null) transaction.Rollback();
                throw ex;
            }
            finally
            {
                // Runs on success and on failure, so the connection is closed after commit and
                // after rollback.
                if (connection != null) connection.Close();
            };


        }


        /// <summary>
        /// Passes Guid.Empty to request the unfiltered variant.
        /// </summary>
        private DataSet GetSentAttachments_V3(int businessID)
        {
            return GetSentAttachements_V3(businessID, Guid.Empty);
        }

        private DataSet GetAttachmentResponse_V3(int businessID)
        {
            return GetAttachmentResponse_V3(businessID, Guid.Empty);
        }

        private DataSet GetSentAttachements_V3(int businessID, Guid guid)
        {
            TandenFetcher tandenFetcher = new TandenFetcher();
            tandenFetcher.LoginInfo = this.LoginInfo;


            DataSet dsResult = tandenFetcher.GetSentAttachementsByBusinessID_V3(businessID, FKResoponseType.Error);

            return dsResult;
        }

        private DataSet GetAttachmentResponse_V3(int businessID, Guid guid)
        {
            TandenFetcher tandenFetcher = new TandenFetcher();
            MemoryStream ms = null;


            object responseMessage = null;
            GetMessageResponseType typedResponseMessage = null;
            SendAttachmentResponse2Type typedResultResponse = null;

            tandenFetcher.LoginInfo = this.LoginInfo;

            // Get the Handled attachment responses
            DataSet dsResults = tandenFetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.SendAttachmentResponse, guid);
            // The result table is built in memory with only RequestID and ReceivedTime columns,
            // filled from the stored blobs below.
            DataSet dsAttachments = new DataSet();
            dsAttachments.Tables.Add(new DataTable("AttachmentResponse"));
            DataRow currentRow = null;

            // create the response rows
            dsAttachments.Tables["AttachmentResponse"].Columns.Add("RequestID", typeof(Guid));
            dsAttachments.Tables["AttachmentResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

            // Each stored row's XMLMessage column holds a binary-serialized GetMessageResponse
            // object.
            for (int i = 0; i < dsResults.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                currentRow = null;
                XmlSerializer serializer = new XmlSerializer(typeof(GetMessageResponseType));

                BinaryFormatter bf = new BinaryFormatter();
                // The binder decides which concrete types the formatter resolves while reading the
                // blob.
                bf.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();


                ms = new MemoryStream((Byte[])dsResults.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                responseMessage = bf.Deserialize(ms);
                // Blobs may hold the V3 response type or the V2 one; the V2 object is converted
                // through a cast to the V3 type.
                if (responseMessage.GetType() == typeof(GetMessageResponseType))
                {
                    typedResponseMessage = (GetMessageResponseType)responseMessage;
                }
                else if (responseMessage.GetType() == typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType))
                {
                    typedResponseMessage = (GetMessageResponseType)(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)responseMessage;

                }
                else
                {
                    typedResponseMessage = (GetMessageResponseType)responseMessage;
                }

                // This cast throws unless the item is a SendAttachmentResponse2Type; the fetch
                // above asks only for rows of the SendAttachmentResponse type.
                typedResultResponse = (SendAttachmentResponse2Type)typedResponseMessage.Item;
                ms.Close();
                // Items whose request ID equals the empty GUID string produce no row.
                if (typedResultResponse.requestid != Guid.Empty.ToString())
                {
                    currentRow = dsAttachments.Tables["AttachmentResponse"].NewRow();
                    currentRow["RequestID"] = new Guid(typedResultResponse.requestid);
                    // The time recorded when the message was stored is used, not a time taken from
                    // the message itself.
                    currentRow["ReceivedTime"] = (DateTime)dsResults.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                    dsAttachments.Tables["AttachmentResponse"].Rows.Add(currentRow);
                }
            }
            return dsAttachments;
        }
        #endregion
    }
}
