/*
 * Turns stored dental care contract subscription replies into updates of a clinic's contracts.
 * GetDentalCareContractResponse_V7 reads the saved subscription messages for a business, restores
 * each response from its binary column and flattens the contract replies into ContractResponse and
 * CommentaryDetails tables. ProcessDentalCareContractResponses_V7 matches those rows and the error
 * responses to contract messages by RequestID. It copies the contract id, status, ATB and RFR
 * values and commentary, and collects the request ids it dealt with. It then saves the changed
 * contracts and marks those messages handled in one SQL transaction, which is rolled back if
 * either step throws.
 */
using OPUS.BusinessLogic.Helpers;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.General;
using OPUS.Main;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using System.Runtime.Serialization.Formatters.Binary;
using System.Xml.Serialization;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Processes the newly received dental care contract responses. Transfers the data to the stored dental care contracts, persists them
        /// and marks the TandenServiceFkResponse as handled.
        /// </summary>        
        /// <param name="businessID">The ID of the business to process the dental care contract responses for.</param>
        /// <param name="clinicID">The ID of the clinic that the contracts belong to.</param> 
        public DataSet ProcessDentalCareContractResponses_V7(int businessID, string clinicID)
        {              
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;

            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;

            SqlTransaction trans = null;
            System.Data.SqlClient.SqlConnection conn = null;

            List<Int16> treated = new List<Int16>();
            treated.Add(-1);

            // The clinic's contracts and their messages are loaded into one DataSet, so the edits
            // made through the views below are saved together at the end.
            DataSet contractResponse = this.GetDentalCareContractResponse_V7(businessID);
            DataSet dsAllContracts = this.GetDentalCareContractsByClinicID_V7(clinicID, treated);
            DataSet errorResponse = GetErrorResponse_V7(businessID);

            // The views are re-filtered for every response row, and they edit the rows of the
            // underlying tables directly, so HasChanges later sees every update.
            DataView dvAllContracts = new DataView(dsAllContracts.Tables["SeDentalCareContract"]);
            DataView dvAllContractsMessage = new DataView(dsAllContracts.Tables["SeDentalCareContractMessage"]);
            DataView dvCommentary = new DataView(contractResponse.Tables["CommentaryDetails"]);

            DataRow drContractResponse = null;

            // Collects the RequestIDs of matched messages, so the transaction below can mark those
            // response messages handled.
            List<Guid> handledRequestIDs = new List<Guid>();

            // Update the stored contract from each DataRow in the response messages.
            for (int count = 0; count < contractResponse.Tables["ContractResponse"].Rows.Count; count++)
            {

               drContractResponse = contractResponse.Tables["ContractResponse"].Rows[count];
               // Messages and commentary are matched by the reply's RequestID, and only the first
               // matching message is updated.
               dvAllContractsMessage.RowFilter = " RequestID = '" + drContractResponse["RequestID"].ToString() + "'";               
               dvCommentary.RowFilter = " RequestID = '" + drContractResponse["RequestID"].ToString() + "'";               

               if (dvAllContractsMessage.Count > 0 )
               {
                   // A reply is applied only when the message is not yet OK or is waiting for
                   // manual handling, so a reply does not overwrite an already accepted contract.
                   // For example, ReceivedStatus OK with RfrStatus ManualHandling is still
                   // updated.
                   if (Functions.NotDBNullInt(dvAllContractsMessage[0]["ReceivedStatus"]) != (int)FKResponseResultType.OK || Functions.NotDBNullInt(dvAllContractsMessage[0]["RfrStatus"]) == (int)FKRfrStatus.ManualHandling)
                   {
                        // The contract row is found by both its contract id and the message id,
                        // and it receives the contract id from the reply.
                        dvAllContracts.RowFilter = " SeDentalCareContractID = " + dvAllContractsMessage[0]["SeDentalCareContract_ID"].ToString() 
                                                 + " AND SeDentalCareContractMessageID = " + dvAllContractsMessage[0]["SeDentalCareContractMessageID"].ToString();
                        dvAllContracts[0]["DentalCareContractID"] = drContractResponse["ContractID"];

                        dvAllContractsMessage[0]["ReceivedStatus"] = (int)FKResponseResultType.OK;
                        dvAllContractsMessage[0]["ReceivedDate"] = drContractResponse["ReceivedTime"];
                        // Clearing ResponseMessage removes any error text left by an earlier error
                        // response.
                        dvAllContractsMessage[0]["ResponseMessage"] = "";

                        dvAllContractsMessage[0]["ATBResponse"] = drContractResponse["AtbUsageTotal"];
                        dvAllContractsMessage[0]["RfrStatus"] = drContractResponse["RfrStatus"];
                        dvAllContractsMessage[0]["RfrID"] = drContractResponse["RfrId"];
                    }

                   if (dvCommentary.Count > 0)
                   {
                       for (int countCol = 0; countCol < dvCommentary.Count; countCol++)
                       {
                           // Each commentary line is appended with a line break, whatever the
                           // status check above decided, and a DBNull field starts as an empty
                           // string. Lines "A" and "B" on an empty field give "A", break, "B",
                           // break.
                           dvAllContractsMessage[0]["FKResponseCommentary"] = dvAllContractsMessage[0]["FKResponseCommentary"]?.ToString() + dvCommentary[countCol]["Commentary"]?.ToString() + System.Environment.NewLine;
                       }
                   }                   
                   // Every reply that matched a message is marked handled, even when the status
                   // check skipped the update.
                   handledRequestIDs.Add( new Guid(drContractResponse["RequestID"].ToString()));
               }
           }
            DataRow drErrorResponse = null;

           for (int count = 0; count < errorResponse.Tables["ErrorResponse"].Rows.Count; count++)
           {
                drErrorResponse = errorResponse.Tables["ErrorResponse"].Rows[count];                
                // Error responses use the same RequestID match, and this filter replaces the one
                // set in the first loop.
                dvAllContractsMessage.RowFilter = "RequestID = '" + drErrorResponse["RequestID"].ToString() + "'" ;

                if (dvAllContractsMessage.Count > 0)
                {
                    // Messages already OK, including those set OK in the first loop, are skipped,
                    // so a request with both a contract reply and an error keeps the reply data
                    // and its id is not added twice.
                    if (Functions.NotDBNullInt(dvAllContractsMessage[0]["ReceivedStatus"]) != (int)FKResponseResultType.OK)
                    {
                        dvAllContractsMessage[0]["ResponseMessage"] = drErrorResponse["ErrorText"];
                        dvAllContractsMessage[0]["ReceivedStatus"] = FKResponseResultType.NotOk;
                        dvAllContractsMessage[0]["ReceivedDate"] = drErrorResponse["ReceivedTime"];
                        // Unlike in the reply loop, an error for an already OK message is not
                        // marked handled.
                        handledRequestIDs.Add(new Guid(drErrorResponse["RequestID"].ToString()));
                    }                    
                }
           }
            
            try
            {
                // Without contract changes, only the handled flags are written, still inside a
                // transaction.
                if (dsAllContracts.HasChanges())
                {
                    conn = new SqlConnection(LoginInfo.ConnectionString);
                    conn.Open();
                    trans = conn.BeginTransaction();

                    // Contracts are saved before the messages are marked handled. If either step
                    // throws, the rollback undoes both, so the messages stay unhandled and are
                    // read again on the next run.
                    SaveDentalCareContract_V7(dsAllContracts, ref trans, ref conn);

                    modifier.SaveHandledFKResponseMessages_V3(ref conn, ref trans, handledRequestIDs); 

                    trans.Commit();                    
                }
                else
                {
                    conn = new SqlConnection(LoginInfo.ConnectionString);
                    conn.Open();
                    trans = conn.BeginTransaction();
                    modifier.SaveHandledFKResponseMessages_V3(ref conn, ref trans, handledRequestIDs); 
                    trans.Commit();
                }
                
                // The returned DataSet holds the contracts and messages as edited above.
                return dsAllContracts;
            }
            catch (Exception exc)
            {
                // trans is null when the failure happened before BeginTransaction, and then there
                // is nothing to roll back.
                if (trans != null) trans.Rollback();

                throw exc;
            }
            finally
            {
                if (conn != null) conn.Close();
            }
        }        

        /// <summary>
        /// Retrieves the dental care contract responses based on the received units v4 from the TandenServiceV7.
        /// </summary>
        public DataSet GetDentalCareContractResponse_V7(int businessID)
        {            
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;

            System.IO.MemoryStream ms = null;
            object obj = null;
            GetMessageResponseType resp = null;
            SubscriptionDentalCareNotificationResponse4Type contractResponseV4 = null;

            // Messages are fetched for this business with the Subscription response type.
            DataSet unhandeledMessages = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.Subscription);
            DataSet returnDataSet = new DataSet();

            //Contract Response
            System.Data.DataTable contractResponse = new System.Data.DataTable("ContractResponse");
            // These column names are the ones ProcessDentalCareContractResponses_V7 reads, and
            // RequestID links each commentary row to its reply row.
            contractResponse.Columns.Add("RequestID", typeof(Guid));
            contractResponse.Columns.Add("ContractID", typeof(Int64));            
            contractResponse.Columns.Add("ReceivedTime", typeof(DateTime));
            contractResponse.Columns.Add("AtbUsageTotal", typeof(decimal));
            contractResponse.Columns.Add("RfrID", typeof(Int64));
            contractResponse.Columns.Add("RfrStatus", typeof(int));
            returnDataSet.Tables.Add(contractResponse);

            System.Data.DataTable commentaryDetails = new DataTable("CommentaryDetails");
            commentaryDetails.Columns.Add("RequestID", typeof(Guid));
            commentaryDetails.Columns.Add("Id", typeof(int));
            commentaryDetails.Columns.Add("Code", typeof(int));
            commentaryDetails.Columns.Add("Commentary", typeof(string));

            returnDataSet.Tables.Add(commentaryDetails);

            Type responseType = typeof(GetMessageResponseType);
            
            for (int count = 0; count < unhandeledMessages.Tables["SeFKResponseMessage"].Rows.Count; count++)
            {
                XmlSerializer serReq = new XmlSerializer(responseType);
                BinaryFormatter serReqBinary = new BinaryFormatter();
                serReqBinary.Binder = new BusinessLogicSerializationBinder();
                // XMLMessage holds the whole GetMessageResponseType written with BinaryFormatter
                // when the message was stored, and the binder set above resolves the stored type
                // names.
                ms = new MemoryStream((byte[])unhandeledMessages.Tables["SeFKResponseMessage"].Rows[count]["XMLMessage"]);
                obj = serReqBinary.Deserialize(ms);
                ms.Close();

                resp = GetMessageResponseType_V7(obj);
                // Check if obj is a contractResponse
                                
                if (resp.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponse4Type))
                {
                    // Other item types, such as claim or payment replies, are not added to the
                    // returned tables.
                    contractResponseV4 = (SubscriptionDentalCareNotificationResponse4Type)resp.Item;
                    // ReceivedTime is the time the message row was saved, which
                    // TandenGetMessage_V7 takes from the local clock, not a time sent by the
                    // service.
                    DateTime receivedTime = (DateTime)unhandeledMessages.Tables["SeFKResponseMessage"].Rows[count]["ReceivedTime"];
                    AddDentalCareContractResponseV4_V7(contractResponseV4, returnDataSet, receivedTime);
                }                
            }

            return returnDataSet;            
        }
    }
}
