/*
 * Keeps a patient's dental care contract rows in step with given values and saves them, sends a
 * file attachment to the web service, and turns stored response messages into flat DataSets for
 * display. Each data call goes through a new TandenFetcher or TandenModifier that is given this
 * facade's LoginInfo, so all work runs under the same login and connection string. Every response
 * reader follows one path: it fetches the business's unhandled messages of one response type,
 * deserializes each stored XMLMessage blob with a BinaryFormatter, unwraps it with
 * GetMessageResponseType_V8, and picks a row-adding helper by the exact runtime type of Item. The
 * helpers write into the reader's own DataSet, so its tables must exist before they are called.
 * The contract update loads the stored contract, fixes one contract row, adds missing diagnoses
 * with negative temporary keys, and saves only when the set has changes.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Xml.Serialization;
using System.IO;
using System.Web.Services.Protocols;
using System.Xml.Schema;
using System.Xml.XPath;
using System.Xml.Xsl;
using System.Security.Cryptography.X509Certificates;
using OPUS.Main;
using OPUS.General;
using OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Tanden;
using OPUS.DataAccess.Dental.TandenV8;
using log4net;
namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Updates the contract information, if contractID is different from 0
        /// </summary>
        /// <param name="patientID"></param>
        /// <param name="careProviderID"></param>
        /// <param name="contractID"></param>
        /// <param name="orgNo"></param>
        /// <param name="price"></param>
        /// <param name="startDate"></param>
        /// <param name="endDate"></param>
        /// <param name="diagnosis"></param>
        /// <returns></returns>
        public DataSet UpdateDentalCareContractInfo_V8(int patientID, string careProviderID, string contractID, string orgNo, decimal price, DateTime startDate, DateTime endDate, List<string> diagnosis)
        {
            try
            {
                // Loads the patient's contract data for creation type FK; the rest of the method
                // expects both the SeDentalCareContract and the SeDentalCareContractDiagnosis
                // tables to be in this set.
                DataSet contractCompleteDataSet = GetDentalCareContractByPatientID_V8(patientID, DentalCareContractCreationType.FK);
                DataRow drSeDentalCareContract;
                DataRow drDentalCareContractDiagnosis = null;
                DataView tableDiagnosis = null;
                //remove dashes and spaces in orgnumber
                orgNo = orgNo.Replace("-", "");
                // With the dash removal above, an input of "556677-8899" or "556677 8899" becomes
                // "5566778899", so values typed in either form compare equal to the stored number
                // below; a null orgNo throws here.
                orgNo = orgNo.Replace(" ", "");

                //get first se dental contract. should only be one
                if (contractCompleteDataSet.Tables["SeDentalCareContract"].Rows.Count > 0)
                {
                    // Only the first row is read and updated; any further rows in the table are
                    // left as loaded.
                    drSeDentalCareContract = contractCompleteDataSet.Tables["SeDentalCareContract"].Rows[0];
                }
                else
                {
                    // A new row gets key -1 so the "> 0" test further down can tell it apart from
                    // a stored row, and new diagnosis rows can point at it before a real key
                    // exists.
                    drSeDentalCareContract = contractCompleteDataSet.Tables["SeDentalCareContract"].NewRow();
                    drSeDentalCareContract["SeDentalCareContractID"] = -1;
                    drSeDentalCareContract["PatientActor_ID"] = patientID;
                    drSeDentalCareContract["CreationType"] = (int)DentalCareContractCreationType.FK;
                    contractCompleteDataSet.Tables["SeDentalCareContract"].Rows.Add(drSeDentalCareContract);
                }

                //set active to true
                if ((drSeDentalCareContract["Active"] == DBNull.Value) || (!(bool)drSeDentalCareContract["Active"]))
                {
                    // Each field below is written only when it is null or differs, because
                    // assigning a DataRow column marks the row Modified even for an equal value;
                    // the guards keep HasChanges false when nothing really changed, so no save is
                    // made.
                    drSeDentalCareContract["Active"] = true;
                }

                //org number
                if ((drSeDentalCareContract["OrganizationNumber"] == DBNull.Value) || (drSeDentalCareContract["OrganizationNumber"].ToString() != orgNo))
                {
                    // Compares against the cleaned number, so a stored "5566778899" and an input
                    // of "556677-8899" count as equal and the row is not touched.
                    drSeDentalCareContract["OrganizationNumber"] = orgNo;
                }

                //contractid
                if ((drSeDentalCareContract["DentalCareContractID"] == DBNull.Value) || (drSeDentalCareContract["DentalCareContractID"].ToString() != contractID))
                {
                    // Stored value is compared as text, so the column's string form must match
                    // contractID exactly to skip the write.
                    drSeDentalCareContract["DentalCareContractID"] = contractID;
                }

                //careproviderid
                if ((drSeDentalCareContract["CareProviderID"] == DBNull.Value) || (drSeDentalCareContract["CareProviderID"].ToString() != careProviderID))
                {
                    // Same text comparison as above; a different care provider id on an existing
                    // row overwrites it in place.
                    drSeDentalCareContract["CareProviderID"] = careProviderID;
                }

                //price
                if ((drSeDentalCareContract["ContractPrice"] == DBNull.Value) || (Functions.NotDBNullDecimal(drSeDentalCareContract["ContractPrice"]) != price))
                {
                    // Decimal equality ignores trailing zeros, so a stored 100.00 and a price of
                    // 100 count as equal and no change is made.
                    drSeDentalCareContract["ContractPrice"] = price;
                }

                //start date
                if ((drSeDentalCareContract["StartDate"] == DBNull.Value) || ((DateTime)drSeDentalCareContract["StartDate"] != startDate))
                {
                    // DateTime equality compares ticks, so a stored date with a time part differs
                    // from a date-only startDate and the row is rewritten.
                    drSeDentalCareContract["StartDate"] = startDate;
                }

                //end date
                if ((drSeDentalCareContract["EndDate"] == DBNull.Value) || ((DateTime)drSeDentalCareContract["EndDate"] != endDate))
                {
                    // Same tick-exact comparison as for the start date.
                    drSeDentalCareContract["EndDate"] = endDate;
                }

                //se diagnosis. should only be inserted, not updated
                if (contractID != "0" && contractID != "-1" && contractID.Length > 2) //quick check to prevent a contract number that is not real
                {
                    // Diagnoses are added only for a contract number that passes the check above:
                    // "0", "-1" and any id of two characters or fewer, such as "12", skip this
                    // block.
                    tableDiagnosis = new DataView(contractCompleteDataSet.Tables["SeDentalCareContractDiagnosis"]);
                    // Temporary keys count down from -1, so each new diagnosis row in this call
                    // gets its own key: two new codes get -1 and -2.
                    int fakePKValue = -1;
                    for (int j = 0; j < diagnosis.Count; j++)
                    {
                        // The view's count tells whether the code is already in the table; because
                        // the view also sees rows added in this loop, a code repeated in the list
                        // is inserted only once.
                        tableDiagnosis.RowFilter = "DiagnosisCode = " + diagnosis[j];
                        if (tableDiagnosis.Count == 0)
                        {
                            drDentalCareContractDiagnosis = contractCompleteDataSet.Tables["SeDentalCareContractDiagnosis"].NewRow();
                            drDentalCareContractDiagnosis["SeDentalCareContractDiagnosisID"] = fakePKValue;
                            // Points at the contract row's key, which is -1 when the contract row
                            // was created above.
                            drDentalCareContractDiagnosis["SeDentalCareContract_ID"] = drSeDentalCareContract["SeDentalCareContractID"];
                            drDentalCareContractDiagnosis["DiagnosisCode"] = diagnosis[j];
                            contractCompleteDataSet.Tables["SeDentalCareContractDiagnosis"].Rows.Add(drDentalCareContractDiagnosis);

                            // Moves to the next free temporary key only when a row was really
                            // added.
                            fakePKValue--;
                        }
                    }
                }
                //do not have a real contract, so delete it from the database, remark that it might not exist in the database at all
                else if (Functions.NotDBNullInt(drSeDentalCareContract["SeDentalCareContractID"]) > 0)
                {
                    // Without a real contract number, a contract that is already stored (key above
                    // zero) is marked Deleted, so the save below removes it.
                    drSeDentalCareContract.Delete();
                }
                else
                {
                    // For a contract that was never stored, RejectChanges drops every pending
                    // edit, including the new row with key -1, so HasChanges is false and nothing
                    // is saved.
                    contractCompleteDataSet.RejectChanges();
                }

                // Skips the save when every field already matched and no diagnosis was added.
                if (contractCompleteDataSet.HasChanges())
                {
                    // The whole set is handed to the save, including a deleted contract row.
                    SaveDentalCareContract_V8(contractCompleteDataSet);
                }

                // Returns the same set the method edited, in whatever state the save left it.
                return contractCompleteDataSet;
            }
            catch (Exception)
            {
                // Rethrows without wrapping, keeping the original stack trace.
                throw;
            }
        }

        /// <summary>
        /// Reads the business's predefined dental contracts; any exception is swallowed and null is
        /// returned, so callers must check for null rather than catch.
        /// </summary>
        public DataSet GetSePreDefDentalContractByBusinessID_V8(int businessID)
        {
            try
            {
                TandenFetcher myFetcher = new TandenFetcher();
                // The fetcher works under this facade's login.
                myFetcher.LoginInfo = this.LoginInfo;
                return myFetcher.GetSePreDefDentalContractByBusinessID_V3(businessID);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Saves predefined contract rows first and then their diagnosis rows, and only when the
        /// contract table exists and has rows; a set with diagnosis rows but no contract rows is
        /// returned unchanged.
        /// </summary>
        public DataSet UpdateSePreDefDentalContract_V8(DataSet updatedDataSet)
        {
            try
            {
                TandenModifier tandenModifier = new TandenModifier();
                tandenModifier.LoginInfo = this.LoginInfo;

                if (updatedDataSet.Tables.Contains("SePreDefDentalContract") && updatedDataSet.Tables["SePreDefDentalContract"].Rows.Count > 0)
                {
                    // The set returned by this call replaces the caller's set, and the diagnosis
                    // update below works on that returned set.
                    updatedDataSet = tandenModifier.UpdateSePreDefDentalContract_V3(updatedDataSet);

                    if (updatedDataSet.Tables.Contains("SePreDefDentalContractDiagnosis") && updatedDataSet.Tables["SePreDefDentalContractDiagnosis"].Rows.Count > 0)
                    {
                        updatedDataSet = tandenModifier.UpdateSePreDefDentalContractDiagnosis_V3(updatedDataSet);
                    }
                }
                return updatedDataSet;

            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        /// <summary>
        /// Builds one SendAttachmentRequest2Type from the arguments and sends it through a service
        /// wrapper bound to this facade's endpoint and timeout, using the given client certificate;
        /// the service's receipt is returned.
        /// </summary>
        public ReceiptType FileSendAttachment_V8(int businessID, string clinicId, string orgNumber, string userId, string filename, string contentType, byte[] base64Content, string externalId, string transactionid, bool endflag, Guid requestId, X509Certificate2 cert)
        {
            ReceiptType response = null;
            //http ref
            TandenServiceXmlWrapper_V8 ws = new TandenServiceXmlWrapper_V8(this.UrlEndpoint, this.WSDefaultTimeout);
            try
            {
                //should always use MTOM in this case
                ws.RequireMtom = true;
                // The certificate is added to this call's own wrapper, which is not kept after the
                // method returns.
                ws.ClientCertificates.Add(cert);
                //xml object
                SendAttachmentRequest2Type sarequest = new SendAttachmentRequest2Type();
                //new base64 using MTOM. we want to pass it as an attachment
                base64Binary bassendbase64Binary = new base64Binary();
                // The content type travels with the bytes in the same base64Binary object.
                bassendbase64Binary.contentType = contentType;
                bassendbase64Binary.Value = base64Content;
                //transferinfo
                sarequest.requestid = requestId.ToString();
                // Vendor name, version and product name come from facade fields, so every request
                // from this facade carries the same values.
                sarequest.vendorname = _vendorname;
                sarequest.versionnumber = _productVersion;
                sarequest.productname = _productname;
                //request
                sarequest.content = bassendbase64Binary;
                sarequest.filename = filename;
                sarequest.clinicid = clinicId;
                sarequest.endflag = endflag;
                sarequest.userid = userId;
                sarequest.externalid = externalId;
                //must be 10 characters, and no dashes
                sarequest.organizationnumber = orgNumber.Replace("-", "");
                // Left-pads with zeros to ten characters: "123" becomes "0000000123"; a longer id
                // is sent as it is, and a null id throws before sending.
                sarequest.transactionid = transactionid.PadLeft(10, '0');
                //oki, send
                response = ws.FKTVSendAttachmentv2(sarequest);
            }
            catch (Exception ex)
            {
                // Every failure, including service faults, is turned into the facade's exception
                // type by GetOpusException.
                throw GetOpusException(ex);
            }
            return response;
        }
        /// <summary>
        /// Corrects the claim amount result in the database that we got from Tanden
        /// </summary>
        /// <param name="requestID"></param>
        /// <param name="amount"></param>
        public void CorrectClaimAmountResult_V8(Guid requestID, int patientActorID, decimal amount)
        {
            // Opens its own connection and transaction, passes both by ref to the modifier,
            // commits on success, and rolls back and rethrows on failure; the finally block always
            // disposes the transaction and closes the connection.
            TandenModifier tbusinessLogic = new TandenModifier();
            tbusinessLogic.LoginInfo = LoginInfo;
            System.Data.SqlClient.SqlConnection conn = new System.Data.SqlClient.SqlConnection(LoginInfo.ConnectionString);
            // The connection is opened before the try, so a failed open or BeginTransaction throws
            // straight out with nothing to roll back.
            conn.Open();
            System.Data.SqlClient.SqlTransaction tran = conn.BeginTransaction();
            try
            {
                tbusinessLogic.CorrectClaimAmountResult_V3(ref conn, ref tran, requestID, patientActorID, amount);
                // Commits only when the modifier returns without an exception.
                tran.Commit();
            }
            catch (Exception e)
            {
                // Rolls back every change the modifier made in this transaction before the
                // exception leaves.
                tran.Rollback();
                throw e;
            }
            finally
            {
                // Runs on both paths, so the connection is closed whether or not the correction
                // succeeded.
                tran.Dispose();
                conn.Close();
            }
        }
        /// <summary>
        /// Returns the fetcher's invoice count for the request id.
        /// </summary>
        public int CountInvoiceByRequestID_V8(Guid requestID)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;
            try
            {
                return fetcher.CountInvoiceByRequestID_V3(requestID);
            }
            catch (Exception e)
            {
                throw e;
            }
        }
        /// <summary>
        /// Returns the fetcher's count of unsubmitted contract messages for the patient.
        /// </summary>
        public int CountUnsubmittedDentalContractMsg_V8(int patientID)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;
            try
            {
                return fetcher.CountUnsubmittedDentalContractMsg_V3(patientID);
            }
            catch (Exception e)
            {
                throw e;
            }
        }
        /// <summary>
        /// Returns the stored claim message for the request id; includeTreatments is passed through
        /// to the fetcher.
        /// </summary>
        public DataSet GetClaimMessageByRequestID_V8(Guid requestID, bool includeTreatments)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;
            try
            {
                return fetcher.GetClaimMessageByRequestID_V3(requestID, includeTreatments);
            }
            catch (Exception e)
            {
                throw e;
            }
        }
        /// <summary>
        /// Forwards with Guid.Empty as the request id; what that value selects is decided by the
        /// fetcher.
        /// </summary>
        public DataSet GetPreAssessmentClaimResponse_V8(int businessID)
        {
            return GetPreAssessmentClaimResponse_V8(businessID, Guid.Empty);
        }
        /// <summary>
        /// Collects unhandled pre-assessment responses into a new set with
        /// PreAssessmentClaimResponse, ItemResult and CommentaryDetail tables, all carrying
        /// RequestID so their rows can be matched; rows are filled by the AddPAClaimResponseRow_V8
        /// overloads.
        /// </summary>
        public DataSet GetPreAssessmentClaimResponse_V8(int businessID, Guid requestID)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;

            MemoryStream stream = null;
            object obj = null;

            GetMessageResponseType getMessageResponse = null;

            PreAssessmentClaimResponse3Type preAssessmentClaimResponse = null;
            PreAssessmentClaimResponse4Type preAssessmentClaimResponse4 = null;
            PreAssessmentClaimResponse5Type preAssessmentClaimResponse5 = null;

            // Fetches the business's stored pre-assessment messages, narrowed by requestID; the
            // loop below expects the result to hold a SeFKResponseMessage table.
            DataSet responsesDataSet = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.PreAssessment, requestID);

            DataSet returnDataSet = new DataSet();
            // The return set is built fresh on each call, with typed columns the helpers fill;
            // with no messages it comes back with empty tables.
            returnDataSet.Tables.Add(new DataTable("PreAssessmentClaimResponse"));
            returnDataSet.Tables.Add(new DataTable("ItemResult"));

            returnDataSet.Tables["PreAssessmentClaimResponse"].Columns.Add("RequestID", typeof(Guid));
            returnDataSet.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimID", typeof(string));
            returnDataSet.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimAmount", typeof(decimal));
            returnDataSet.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimStatus", typeof(string));
            returnDataSet.Tables["PreAssessmentClaimResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

            returnDataSet.Tables["ItemResult"].Columns.Add("RequestID", typeof(Guid));
            returnDataSet.Tables["ItemResult"].Columns.Add("ItemID", typeof(int));
            returnDataSet.Tables["ItemResult"].Columns.Add("ItemStatus", typeof(string));
            returnDataSet.Tables["ItemResult"].Columns.Add("ReimbursementComment", typeof(string));
            returnDataSet.Tables["ItemResult"].Columns.Add("Ste", typeof(bool));
            returnDataSet.Tables["ItemResult"].Columns.Add("Diagnosis", typeof(int));
            returnDataSet.Tables["ItemResult"].Columns.Add("Treatment", typeof(int));
            returnDataSet.Tables["ItemResult"].Columns.Add("Tooth", typeof(int));
            returnDataSet.Tables["ItemResult"].Columns.Add("Position", typeof(int));
            returnDataSet.Tables["ItemResult"].Columns.Add("ObsoleteClaimId", typeof(int));

            returnDataSet.Tables.Add(new DataTable("CommentaryDetail"));

            returnDataSet.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(Guid));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(string));

            // Each stored message is read on its own, so one message of an unknown type adds no
            // rows but does not stop the others.
            for (int i = 0; i < responsesDataSet.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                returnDataSet.Tables["PreAssessmentClaimResponse"].NewRow();

                new XmlSerializer(typeof(GetMessageResponseType));
                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter binStreamMyPeerFormatter = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                // The binder resolves the type names stored in the blob when the formatter
                // rebuilds the object.
                binStreamMyPeerFormatter.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();

                // The XMLMessage column holds the serialized bytes; a DBNull value there fails
                // this cast and ends the whole call.
                stream = new MemoryStream((byte[])responsesDataSet.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                obj = binStreamMyPeerFormatter.Deserialize(stream);

                // The null checks let a message with no response or no Item fall through without
                // adding rows.
                getMessageResponse = GetMessageResponseType_V8(obj);
                // GetType() equality matches the exact type only, so versions 3, 4 and 5 each need
                // their own branch and overload.
                if (getMessageResponse != null && getMessageResponse.Item != null && getMessageResponse.Item.GetType() == typeof(PreAssessmentClaimResponse3Type))
                {
                    preAssessmentClaimResponse = (PreAssessmentClaimResponse3Type)getMessageResponse.Item;
                    AddPAClaimResponseRow_V8(ref returnDataSet, preAssessmentClaimResponse, responsesDataSet.Tables["SeFKResponseMessage"].Rows[i]);
                    stream.Close();
                }
                else if (getMessageResponse != null && getMessageResponse.Item != null && getMessageResponse.Item.GetType() == typeof(PreAssessmentClaimResponse4Type))
                {
                    preAssessmentClaimResponse4 = (PreAssessmentClaimResponse4Type)getMessageResponse.Item;
                    AddPAClaimResponseRow_V8(ref returnDataSet, preAssessmentClaimResponse4, responsesDataSet.Tables["SeFKResponseMessage"].Rows[i]);
                    stream.Close();
                }
                else if (getMessageResponse != null && getMessageResponse.Item != null && getMessageResponse.Item.GetType() == typeof(PreAssessmentClaimResponse5Type))
                {
                    preAssessmentClaimResponse5 = (PreAssessmentClaimResponse5Type)getMessageResponse.Item;
                    AddPAClaimResponseRow_V8(ref returnDataSet, preAssessmentClaimResponse5, responsesDataSet.Tables["SeFKResponseMessage"].Rows[i]);
                    stream.Close();
                }
                // Cleared so no typed response carries over to the next message.
                preAssessmentClaimResponse = null;
                preAssessmentClaimResponse4 = null;
                preAssessmentClaimResponse5 = null;
            }

            return returnDataSet;
        }
        public DataSet GetPreAssessmentSTBResponse_V8(int businessID)
        {
            return GetPreAssessmentSTBResponse_V8(businessID, Guid.Empty);
        }
        /// <summary>
        /// Same flow as the claim reader but for the single STB response type; rows go to
        /// PreAssessmentSTBResponse and CommentaryDetail through AddPASTBResponseRow_V8.
        /// </summary>
        public DataSet GetPreAssessmentSTBResponse_V8(int businessID, Guid requestID)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;

            MemoryStream stream = null;
            object obj = null;

            PreAssessmentSTBResponse4Type preAssessmentSTBResponse = null;

            // Fetches stored STB pre-assessment messages for the business, narrowed by requestID.
            DataSet responsesDataSet = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.PreAssessmentSTB, requestID);

            DataSet returnDataSet = new DataSet();
            returnDataSet.Tables.Add(new DataTable("PreAssessmentSTBResponse"));
            returnDataSet.Tables.Add(new DataTable("ItemResult"));

            returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("RequestID", typeof(Guid));
            returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("ClaimID", typeof(string));
            returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("PatientSTBId", typeof(decimal));
            returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("PatientSTBStatus", typeof(string));
            returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("ValidFrom", typeof(DateTime));
            returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("ValidTo", typeof(DateTime));
            returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

            returnDataSet.Tables.Add(new DataTable("CommentaryDetail"));

            returnDataSet.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(Guid));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(string));

            for (int i = 0; i < responsesDataSet.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                returnDataSet.Tables["PreAssessmentSTBResponse"].NewRow();

                new XmlSerializer(typeof(GetMessageResponseType));
                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter binStreamMyPeerFormatter = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                binStreamMyPeerFormatter.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();

                stream = new MemoryStream((byte[])responsesDataSet.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                obj = binStreamMyPeerFormatter.Deserialize(stream);
                // Casts without checks: a null response or an Item of any other type throws and
                // ends the call for all remaining messages.
                preAssessmentSTBResponse = (PreAssessmentSTBResponse4Type)GetMessageResponseType_V8(obj).Item;
                AddPASTBResponseRow_V8(ref returnDataSet, preAssessmentSTBResponse, responsesDataSet.Tables["SeFKResponseMessage"].Rows[i]);
                // Closed after the row is added; an exception above leaves this step unreached.
                stream.Close();
                preAssessmentSTBResponse = null;
            }

            return returnDataSet;
        }
        /// <summary>
        /// Reads unhandled subscription notifications for the business, with no request filter,
        /// into a SubscriptionDentalCareNotificationResponse table plus CommentaryDetail.
        /// </summary>
        public DataSet GetSubscriptionDentalCareNotificationResponse_V8(int businessID)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;

            MemoryStream stream = null;
            object obj = null;
            GetMessageResponseType getMessageResponse = null;

            SubscriptionDentalCareNotificationResponse4Type subscriptionDentalCareResponse4 = null;

            DataSet responsesDataSet = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.Subscription);

            DataSet returnDataSet = new DataSet();
            returnDataSet.Tables.Add(new DataTable("SubscriptionDentalCareNotificationResponse"));

            returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("RequestID", typeof(Guid));
            returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("ContractID", typeof(string));
            returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("AtbUsageTotal", typeof(decimal));
            returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("RfrId", typeof(int));
            returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("RfrStatus", typeof(string));

            returnDataSet.Tables.Add(new DataTable("CommentaryDetail"));

            returnDataSet.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(Guid));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(string));

            for (int i = 0; i < responsesDataSet.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                new XmlSerializer(typeof(GetMessageResponseType));
                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter binStreamMyPeerFormatter = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                binStreamMyPeerFormatter.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();

                stream = new MemoryStream((byte[])responsesDataSet.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                obj = binStreamMyPeerFormatter.Deserialize(stream);
                // The bytes are fully read by Deserialize, so the stream can be closed before the
                // object is unwrapped.
                stream.Close();

                getMessageResponse = GetMessageResponseType_V8(obj);
                // Only version 4 notifications produce rows; other types are skipped, while a null
                // response or Item throws.
                if (getMessageResponse.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponse4Type))
                {
                    subscriptionDentalCareResponse4 = (SubscriptionDentalCareNotificationResponse4Type)getMessageResponse.Item;
                    // The received time comes from the stored message row, not from the message
                    // content.
                    DateTime receivedTime = (DateTime)responsesDataSet.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                    AddSubscriptionDentalCareResponse4Type_V8(subscriptionDentalCareResponse4, returnDataSet, receivedTime);
                }
            }

            return returnDataSet;
        }
        /// <summary>
        /// Adds one summary row for the notification and one CommentaryDetail row for each
        /// commentary entry, all keyed by the same RequestID.
        /// </summary>
        private static void AddSubscriptionDentalCareResponse4Type_V8(SubscriptionDentalCareNotificationResponse4Type subscriptionDentalCareResponse4, DataSet returnDataSet, DateTime receivedTime)
        {
            DataRow myRow = returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].NewRow();
            // requestid must be a valid Guid string, or a FormatException ends the read.
            myRow["RequestID"] = new Guid(subscriptionDentalCareResponse4.requestid);
            myRow["ContractID"] = subscriptionDentalCareResponse4.contractid;
            // An empty amount is stored as 0; a null amount is not "" and goes to decimal.Parse,
            // which throws.
            if (subscriptionDentalCareResponse4.totalreimbursementamount != "")
            {
                // decimal.Parse uses the thread's current culture, so the decimal separator
                // accepted depends on that setting.
                myRow["AtbUsageTotal"] = decimal.Parse(subscriptionDentalCareResponse4.totalreimbursementamount);
            }
            else
            {
                myRow["AtbUsageTotal"] = 0;
            }
            myRow["ReceivedTime"] = receivedTime;
            // rfrid must parse as an int, or the read throws.
            myRow["RfrId"] = int.Parse(subscriptionDentalCareResponse4.rfrid);
            myRow["RfrStatus"] = subscriptionDentalCareResponse4.rfrstatus;

            // The summary row is added before the comments, so it exists even when the commentary
            // array is empty.
            returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Rows.Add(myRow);

            // A null commentary array adds no detail rows.
            if (subscriptionDentalCareResponse4.commentary != null)
            {
                for (int i = 0; i < subscriptionDentalCareResponse4.commentary.Length; i++)
                {
                    myRow = returnDataSet.Tables["CommentaryDetail"].NewRow();
                    myRow["RequestID"] = new Guid(subscriptionDentalCareResponse4.requestid);
                    myRow["Id"] = subscriptionDentalCareResponse4.commentary[i].id;
                    myRow["Code"] = subscriptionDentalCareResponse4.commentary[i].code;
                    myRow["Commentary"] = subscriptionDentalCareResponse4.commentary[i].commentary;
                    returnDataSet.Tables["CommentaryDetail"].Rows.Add(myRow);
                }
            }
        }
        /// <summary>
        /// Reads unhandled payment specifications into PaymentSpecificationResponse,
        /// ReimbursedClaim and MissingXML tables; version 2 and version 3 responses fill the same
        /// columns, and messages with no content go to MissingXML.
        /// </summary>
        public DataSet GetPaymentSpecificationResponse_V8(int businessID)
        {
            TandenFetcher fetcher = new TandenFetcher();
            fetcher.LoginInfo = LoginInfo;

            MemoryStream stream = null;
            System.Runtime.Serialization.Formatters.Binary.BinaryFormatter binStreamMyPeerFormatter = null;
            object obj = null;
            GetMessageResponseType getMessageResponse = null;

            PaymentSpecificationResponse3Type paymentSpecificationResponse = null;
            byte[] baBinaryValue = null;

            // Fetches the business's stored payment messages; the loop expects a
            // SeFKResponseMessage table in the result.
            DataSet responsesDataSet = fetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.Payment);

            DataSet returnDataSet = new DataSet();
            returnDataSet.Tables.Add(new DataTable("PaymentSpecificationResponse"));
            returnDataSet.Tables.Add(new DataTable("ReimbursedClaim"));
            // MissingXML holds only message ids, so a message with empty content still shows up
            // and can be dealt with.
            returnDataSet.Tables.Add(new DataTable("MissingXML"));

            returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("RequestID", typeof(Guid));
            returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("ClinicID", typeof(string));
            returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("PaymentID", typeof(string));
            returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("TotalAmount", typeof(decimal));
            returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("TotalMunicipalAmount", typeof(decimal));
            returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("IssueDate", typeof(DateTime));
            returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageRequestID", typeof(Guid));
            // The message's own GUID and id are copied onto each payment row so it can be tied
            // back to the stored message.
            returnDataSet.Tables["PaymentSpecificationResponse"].Columns.Add("SeFKResponseMessageID", typeof(int));

            returnDataSet.Tables["ReimbursedClaim"].Columns.Add("RequestID", typeof(Guid));
            returnDataSet.Tables["ReimbursedClaim"].Columns.Add("SeFKResponseMessageID", typeof(int));
            returnDataSet.Tables["ReimbursedClaim"].Columns.Add("ClaimID", typeof(string));
            returnDataSet.Tables["ReimbursedClaim"].Columns.Add("Payment_ID", typeof(string));
            returnDataSet.Tables["ReimbursedClaim"].Columns.Add("ClaimAmount", typeof(decimal));
            returnDataSet.Tables["ReimbursedClaim"].Columns.Add("MunicipalAmount", typeof(decimal));
            returnDataSet.Tables["ReimbursedClaim"].Columns.Add("PatientIdentity", typeof(string));
            returnDataSet.Tables["ReimbursedClaim"].Columns.Add("OriginalClaimID", typeof(string));

            // Each entry records the id of a stored message whose content is empty.
            returnDataSet.Tables["MissingXML"].Columns.Add("SeFKResponseMessageID", typeof(int));

            for (int i = 0; i < responsesDataSet.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                new XmlSerializer(typeof(GetMessageResponseType));
                binStreamMyPeerFormatter = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                binStreamMyPeerFormatter.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();

                // A DBNull XMLMessage fails this cast; only an empty byte array takes the
                // missing-content path.
                baBinaryValue = (byte[])responsesDataSet.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"];

                // Empty content adds a MissingXML row and nothing else for this message.
                if (baBinaryValue.Length == 0)
                {
                    AddPaymentMissingXML_V8(ref returnDataSet, responsesDataSet.Tables["SeFKResponseMessage"].Rows[i]);
                }
                else
                {
                    stream = new MemoryStream(baBinaryValue);
                    obj = binStreamMyPeerFormatter.Deserialize(stream);
                    getMessageResponse = GetMessageResponseType_V8(obj);
                    // Version 2 is checked explicitly; every other Item is cast to version 3, and
                    // a different type throws there.
                    if (getMessageResponse.Item.GetType() == typeof(PaymentSpecificationResponse2Type))
                    {
                        PaymentSpecificationResponse2Type paymentSpecificationResponse2 = (PaymentSpecificationResponse2Type)getMessageResponse.Item;
                        AddPaymentResponseRow_V8_Response2Type(ref returnDataSet, paymentSpecificationResponse2, responsesDataSet.Tables["SeFKResponseMessage"].Rows[i]);
                    }
                    else
                    {
                        paymentSpecificationResponse = (PaymentSpecificationResponse3Type)getMessageResponse.Item;
                        AddPaymentResponseRow_V8(ref returnDataSet, paymentSpecificationResponse, responsesDataSet.Tables["SeFKResponseMessage"].Rows[i]);
                    }
                    // Closed after the rows are added; an exception above leaves this step
                    // unreached.
                    stream.Close();
                    paymentSpecificationResponse = null;
                }
            }
            return returnDataSet;
        }
        /// <summary>
        /// Missing FKResponse content, but still want to show it in the overview so that the FK does not get stuck...
        /// </summary>
        /// <param name="ds"></param>
        /// <param name="drResponse"></param>
        private void AddPaymentMissingXML_V8(ref DataSet ds, DataRow drResponse)
        {
            // Records only the message id; no payment or claim rows are made for it.
            DataRow myRow = ds.Tables["MissingXML"].NewRow();
            myRow["SeFKResponseMessageID"] = drResponse["SeFKResponseMessageID"];
            ds.Tables["MissingXML"].Rows.Add(myRow);
        }
        /// <summary>
        /// Adds one payment row and one ReimbursedClaim row per reimbursed claim, linked by
        /// RequestID, Payment_ID and SeFKResponseMessageID.
        /// </summary>
        private void AddPaymentResponseRow_V8(ref DataSet ds, PaymentSpecificationResponse3Type response, DataRow drResponse)
        {
            DataRow myRow = ds.Tables["PaymentSpecificationResponse"].NewRow();
            DataRow myRow2 = null;
            // The stored GUID is read through its string form and parsed back, so the column must
            // hold a valid Guid value.
            myRow["SeFKResponseMessageRequestID"] = new Guid(drResponse["SeFKResponseMessageGUID"].ToString());
            myRow["SeFKResponseMessageID"] = drResponse["SeFKResponseMessageID"];
            // The message's requestid must be a valid Guid string, or a FormatException ends the
            // read.
            myRow["RequestID"] = new Guid(response.requestid);
            myRow["ClinicID"] = response.clinicid;
            myRow["PaymentID"] = response.paymentid;
            myRow["TotalAmount"] = response.totalamount;
            myRow["TotalMunicipalAmount"] = response.totalmunicipalamount;
            myRow["IssueDate"] = response.issuedate;
            // The received time comes from the stored message row.
            myRow["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            ds.Tables["PaymentSpecificationResponse"].Rows.Add(myRow);

            // A null claim list leaves only the payment row.
            if (response.reimbursedclaim != null)
            {
                for (int i = 0; i < response.reimbursedclaim.Length; i++)
                {
                    myRow2 = ds.Tables["ReimbursedClaim"].NewRow();
                    myRow2["SeFKResponseMessageID"] = drResponse["SeFKResponseMessageID"];
                    // Each claim repeats the payment id of its parent row so the two tables can be
                    // joined.
                    myRow2["Payment_ID"] = response.paymentid;
                    myRow2["RequestID"] = new Guid(response.requestid);
                    myRow2["ClaimID"] = response.reimbursedclaim[i].claimid;
                    myRow2["ClaimAmount"] = response.reimbursedclaim[i].claimamount;
                    myRow2["MunicipalAmount"] = response.reimbursedclaim[i].municipalamount;
                    // When Item is null the column stays DBNull instead of being set.
                    if (response.reimbursedclaim[i].Item != null)
                    {
                        myRow2["PatientIdentity"] = response.reimbursedclaim[i].Item;
                    }
                    // A null original claim id leaves the column DBNull.
                    if (response.reimbursedclaim[i].originalclaimid != null)
                    {
                        myRow2["OriginalClaimID"] = response.reimbursedclaim[i].originalclaimid;
                    }
                    ds.Tables["ReimbursedClaim"].Rows.Add(myRow2);
                }
            }
        }
        /// <summary>
        /// Fills the same tables as the version 3 helper, but version 2 carries no municipal
        /// amounts, so both the total and each claim's municipal amount are written as 0.
        /// </summary>
        private void AddPaymentResponseRow_V8_Response2Type(ref DataSet ds, PaymentSpecificationResponse2Type response, DataRow drResponse)
        {
            DataRow myRow = ds.Tables["PaymentSpecificationResponse"].NewRow();
            DataRow myRow2 = null;
            myRow["SeFKResponseMessageRequestID"] = new Guid(drResponse["SeFKResponseMessageGUID"].ToString());
            myRow["SeFKResponseMessageID"] = drResponse["SeFKResponseMessageID"];
            myRow["RequestID"] = new Guid(response.requestid);
            myRow["ClinicID"] = response.clinicid;
            myRow["PaymentID"] = response.paymentid;
            myRow["TotalAmount"] = response.totalamount;
            // Set to 0 rather than left null, so version 2 rows can be summed alongside version 3
            // rows.
            myRow["TotalMunicipalAmount"] = 0;
            myRow["IssueDate"] = response.issuedate;
            myRow["ReceivedTime"] = (DateTime)drResponse["ReceivedTime"];
            ds.Tables["PaymentSpecificationResponse"].Rows.Add(myRow);

            if (response.reimbursedclaim != null)
            {
                for (int i = 0; i < response.reimbursedclaim.Length; i++)
                {
                    myRow2 = ds.Tables["ReimbursedClaim"].NewRow();
                    myRow2["SeFKResponseMessageID"] = drResponse["SeFKResponseMessageID"];
                    myRow2["Payment_ID"] = response.paymentid;
                    myRow2["RequestID"] = new Guid(response.requestid);
                    myRow2["ClaimID"] = response.reimbursedclaim[i].claimid;
                    myRow2["ClaimAmount"] = response.reimbursedclaim[i].claimamount;
                    // Each claim's municipal amount is also 0, matching the total above.
                    myRow2["MunicipalAmount"] = 0;
                    if (response.reimbursedclaim[i].Item != null)
                    {
                        myRow2["PatientIdentity"] = response.reimbursedclaim[i].Item;
                    }
                    if (response.reimbursedclaim[i].originalclaimid != null)
                    {
                        myRow2["OriginalClaimID"] = response.reimbursedclaim[i].originalclaimid;
                    }
                    ds.Tables["ReimbursedClaim"].Rows.Add(myRow2);
                }
            }
        }
    }
}
