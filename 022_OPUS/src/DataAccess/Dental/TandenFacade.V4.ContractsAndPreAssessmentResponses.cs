/*
 * Reads and writes a patient's dental care contract data, and exchanges contract, subscription,
 * attachment and pre-assessment messages with a remote dental web service. Contract saves run on
 * one SQL connection and transaction in a fixed order: child deletions first, then the parent
 * contract table, then added or changed child rows, which are merged back before the DataSet is
 * accepted. Subscription data is folded into the patient's contract row, which is kept active,
 * deleted or reverted depending on the contract ID, and is saved only when something differs. Both
 * outgoing contract requests build a header from product, vendor, organization and user values,
 * attach a client certificate and call the service. Null replies, error replies and transport
 * failures become OpusException, and the message is recorded as submitted only after a successful
 * reply.
 */
#region Using directives

using System;
using System.Collections.Generic;
using System.Xml.Serialization;
using System.IO;
using System.Web.Services;
using System.Net;
using System.ServiceModel;
using System.Data;
using System.Data.SqlClient;
using System.Security.Cryptography.X509Certificates;

using OPUS.DataAccess.Dental.TandenV4;
using OPUS.Main;
using OPUS.General;
using OPUS.DataAccess;
using OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Tanden;

#endregion

namespace OPUS.DataAccess.Dental
{
    using General = global::OPUS.General; // General.* here means OPUS.General, not OPUS.DataAccess.General
    public partial class TandenFacade : Base
    {


        /// <summary>
        /// Runs the save in its own transaction. On any error it rolls back and rethrows.
        /// </summary>
        public DataSet SaveDentalCareContract_V4(DataSet dsToSave)
		{
			// Both are declared outside the try so the catch and finally blocks can check whether
			// they were ever created before rolling back or closing.
			SqlTransaction transaction = null;
			SqlConnection sqlConn = null;
			try
			{
				sqlConn = new SqlConnection(LoginInfo.ConnectionString);
				sqlConn.Open();
				// The transaction is passed by ref to the overload below, so every table write in
				// that overload joins this one unit of work.
				transaction = sqlConn.BeginTransaction();

                DataSet ret = SaveDentalCareContract_V4(dsToSave, ref transaction, ref sqlConn);

				// The commit runs only when the overload returned without throwing, so a failure
				// in any child or parent table leaves nothing written.
				transaction.Commit();
				
				return ret;
			}
			catch(Exception)
			{
				// The transaction is null when the connection failed to open or BeginTransaction
				// threw, so there is nothing to roll back in that case.
				if (transaction != null)
					transaction.Rollback();
				throw;
			}
			finally
			{
				// Closing in finally releases the connection on success and on failure alike,
				// after the commit or the rollback.
				if (sqlConn != null)
					sqlConn.Close();
			}
		}

        /// <summary>
        /// Writes one contract DataSet on a connection and transaction the caller owns, and commits
        /// nothing itself. The order of the writes is fixed: deleted diagnosis rows, then deleted
        /// message rows, then the parent contract table, then added or modified diagnosis and
        /// message rows. The rows the modifier returns are merged back into dsToSave, and the whole
        /// set is then accepted, so dsToSave comes back with every row Unchanged.
        /// </summary>
        public DataSet SaveDentalCareContract_V4(DataSet dsToSave, ref SqlTransaction sqlTransaction, ref SqlConnection sqlConn) {
            try {

                TandenModifier tModifier = new TandenModifier();
                tModifier.LoginInfo = this.LoginInfo;

                // GetChanges returns null when no row is marked Deleted, which is why every use of
                // dsDeleted below checks it for null first.
                DataSet dsDeleted = dsToSave.GetChanges(DataRowState.Deleted);
                DataSet dsInserted = null;

                // Ensure that tables listed in UpdateStoredProcDefinition/TableAdapter are re-inserted before the parent SE-table
                if ((dsDeleted != null) && (dsDeleted.Tables.Contains("SeDentalCareContractDiagnosis")) && (dsDeleted.Tables["SeDentalCareContractDiagnosis"].Rows.Count > 0)) {
                    // Each child table is written only when it holds at least one row, so an empty
                    // or absent table never reaches the modifier.
                    dsDeleted = tModifier.UpdateSeDentalCareContractDiagnosis_V3(sqlConn, sqlTransaction, dsDeleted);
                }

                // Ensure that tables listed in UpdateStoredProcDefinition/TableAdapter are re-inserted before the parent SE-table
                if ((dsDeleted != null) && (dsDeleted.Tables.Contains("SeDentalCareContractMessage")) && (dsDeleted.Tables["SeDentalCareContractMessage"].Rows.Count > 0)) {
                    dsDeleted = tModifier.UpdateSeDentalCareContractMessage_V3(sqlConn, sqlTransaction, dsDeleted);
                }

                if ((dsToSave != null) && (dsToSave.Tables.Contains("SeDentalCareContract")) && (dsToSave.Tables["SeDentalCareContract"].Rows.Count > 0)) {
                    // The parent write may hand back a different DataSet, so dsToSave is
                    // reassigned and the later steps work on the returned set.
                    dsToSave = tModifier.UpdateSeDentalCareContract_V3(sqlConn, sqlTransaction, dsToSave);
                }

                // The added and modified rows are taken after the parent write, so any values that
                // write placed in dsToSave are carried into the child rows sent next.
                dsInserted = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);

                // Ensure that tables listed in UpdateStoredProcDefinition/TableAdapter are re-inserted before the parent SE-table
                if ((dsInserted != null) && (dsInserted.Tables.Contains("SeDentalCareContractDiagnosis")) && (dsInserted.Tables["SeDentalCareContractDiagnosis"].Rows.Count > 0)) {
                    dsInserted = tModifier.UpdateSeDentalCareContractDiagnosis_V3(sqlConn, sqlTransaction, dsInserted);
                    // Merging the returned child table copies what the modifier wrote back into
                    // dsToSave, so the caller sees those values once the method returns.
                    dsToSave.Merge(dsInserted.Tables["SeDentalCareContractDiagnosis"]);
                }
                // Ensure that tables listed in UpdateStoredProcDefinition/TableAdapter are re-inserted before the parent SE-table
                if ((dsInserted != null) && (dsInserted.Tables.Contains("SeDentalCareContractMessage")) && (dsInserted.Tables["SeDentalCareContractMessage"].Rows.Count > 0)) {
                    // Message rows are written here with the V4 modifier method, while deleted
                    // message rows above use the V3 one.
                    dsInserted = tModifier.UpdateSeDentalCareContractMessage_V4(sqlConn, sqlTransaction, dsInserted);
                    dsToSave.Merge(dsInserted.Tables["SeDentalCareContractMessage"]);
                }

                // Marking every row Unchanged means a second save of the same DataSet finds no
                // changes, and rows deleted above drop out of their tables.
                dsToSave.AcceptChanges();
            }
            catch (Exception ex) {
                throw (ex);
            }

            return dsToSave;
        }

        /// <summary>
        /// Turns a subscription record from the service into the arguments of the detailed overload
        /// and returns the resulting contract DataSet.
        /// </summary>
        public DataSet UpdateDentalCareContractInfo_V4(SubscriptionShow2Type s, int patientActorID, string orgNo) {
            if (s != null) {
                // The diagnosis array is copied into a list, and a null array gives an empty list
                // rather than null.
                List<string> diagnosis = new List<string>();
                if (s.diagnosis != null) {
                    for (int i = 0; i < s.diagnosis.Length; i++) {
                        diagnosis.Add(s.diagnosis[i]);
                    }
                }

                // Without a care provider ID the price is not parsed and -1 is passed instead, so
                // s.price may be missing in that case.
                if (s.careproviderid == null) {
                    return UpdateDentalCareContractInfo_V4(patientActorID, null, s.contractid, orgNo, -1, s.startdate, s.enddate, diagnosis);
                }
                // decimal.Parse throws on a null or non-numeric price string, and the exception
                // reaches the caller unchanged.
                return UpdateDentalCareContractInfo_V4(patientActorID, s.careproviderid, s.contractid, orgNo, decimal.Parse(s.price), s.startdate, s.enddate, diagnosis);
            }
            else {
                // A null subscription passes an empty contract ID. An empty ID fails the length
                // check in the overload, so a saved contract is deleted and an unsaved one is
                // reverted.
                return UpdateDentalCareContractInfo_V4(patientActorID, "", "", "", -1, DateTime.Today, DateTime.Today, new List<string>());
            }
        }

        /// <summary>
        /// Loads the patient's contract, creating a new row with ID -1 when none exists, and copies
        /// the given values into it. A contract ID such as "12345" keeps the contract and adds any
        /// missing diagnosis codes. An ID of "0", "-1" or of two or fewer characters deletes a
        /// saved contract, or discards all pending edits when the row was never saved. The set is
        /// saved in its own transaction only when something changed.
        /// </summary>
        public DataSet UpdateDentalCareContractInfo_V4(int patientID, string careProviderID, string contractID, string orgNo, decimal price, DateTime startDate, DateTime endDate, List<string> diagnosis) {
            try {
                DataSet ds = GetDentalCareContractByPatientID_V4(patientID, DentalCareContractCreationType.FK);
                DataRow dataRow = null;
                DataRow diagRow = null;
                DataView diagView = null;
                // Dashes and spaces are removed so that "12-34 56" and "123456" compare as equal
                // to the stored organization number.
                orgNo = orgNo.Replace("-", "");
                orgNo = orgNo.Replace(" ", "");
                // Only the first contract row is used when the patient has more than one.
                if (ds.Tables["SeDentalCareContract"].Rows.Count > 0) {
                    dataRow = ds.Tables["SeDentalCareContract"].Rows[0];
                }
                else {
                    dataRow = ds.Tables["SeDentalCareContract"].NewRow();
                    dataRow["SeDentalCareContractID"] = -1;
                    dataRow["PatientActor_ID"] = patientID;
                    dataRow["CreationType"] = (int)DentalCareContractCreationType.FK;
                    ds.Tables["SeDentalCareContract"].Rows.Add(dataRow);
                }

                // Each field is written only when it is missing or differs, so a contract that
                // already matches stays Unchanged and the HasChanges check below skips the save.
                if (dataRow["Active"] == DBNull.Value || (!(bool)dataRow["Active"])) {
                    dataRow["Active"] = true;
                }

                if (dataRow["OrganizationNumber"] == DBNull.Value || dataRow["OrganizationNumber"].ToString() != orgNo) {
                    dataRow["OrganizationNumber"] = orgNo;
                }

                if (dataRow["DentalCareContractID"] == DBNull.Value || dataRow["DentalCareContractID"].ToString() != contractID) {
                    dataRow["DentalCareContractID"] = contractID;
                }

                if (dataRow["CareProviderID"] == DBNull.Value || dataRow["CareProviderID"].ToString() != careProviderID) {
                    dataRow["CareProviderID"] = careProviderID;
                }

                // ContractPrice is compared as a decimal, so a stored 100.0 and a given 100 count
                // as equal and nothing is written.
                if (dataRow["ContractPrice"] == DBNull.Value || General.Functions.NotDBNullDecimal(dataRow["ContractPrice"]) != price) {
                    dataRow["ContractPrice"] = price;
                }

                if (dataRow["StartDate"] == DBNull.Value || (DateTime)dataRow["StartDate"] != startDate) {
                    dataRow["StartDate"] = startDate;
                }

                if (dataRow["EndDate"] == DBNull.Value || (DateTime)dataRow["EndDate"] != endDate) {
                    dataRow["EndDate"] = endDate;
                }

                if (contractID != "0" && contractID != "-1" && contractID.Length > 2) {
                    diagView = new DataView(ds.Tables["SeDentalCareContractDiagnosis"]);
                    int diagID = -1;
                    // New diagnosis rows get IDs -1, -2, -3 and so on, kept apart from saved rows
                    // whose IDs are positive. Each one points at the contract row's ID, which is
                    // -1 for a contract created above.
                    for (int i = 0; i < diagnosis.Count; i++) {
                        // A code that already has a row is skipped, so repeated codes in the list
                        // add only one row.
                        diagView.RowFilter = "DiagnosisCode = " + diagnosis[i];
                        if (diagView.Count == 0) {
                            diagRow = ds.Tables["SeDentalCareContractDiagnosis"].NewRow();
                            diagRow["SeDentalCareContractDiagnosisID"] = diagID;
                            diagRow["SeDentalCareContract_ID"] = dataRow["SeDentalCareContractID"];
                            diagRow["DiagnosisCode"] = diagnosis[i];
                            ds.Tables["SeDentalCareContractDiagnosis"].Rows.Add(diagRow);
                            diagID--;
                        }
                    }
                }
                else if (General.Functions.NotDBNullInt(dataRow["SeDentalCareContractID"]) > 0) {
                    dataRow.Delete();
                }
                else
                    ds.RejectChanges();

                // The parameterless-transaction overload opens, commits and closes its own
                // connection, so this save is atomic on its own.
                if (ds.HasChanges())
                    SaveDentalCareContract_V4(ds);

                return ds;
            }
            catch (Exception) {
                throw;
            }
        }

        /// <summary>
        /// Returns null instead of throwing when the fetch fails, so callers must check for null.
        /// </summary>
        public virtual DataSet GetSePreDefDentalContractByBusinessID_V4(int businessID) {
            try {
                TandenFetcher tFetcher = new TandenFetcher();

                tFetcher.LoginInfo = LoginInfo;
                return tFetcher.GetSePreDefDentalContractByBusinessID_V3(businessID);
            }
            catch (Exception) {
                return null;
            }
        }

        /// <summary>
        /// Writes the predefined contract table and then its diagnosis table through the modifier,
        /// without a connection or transaction from this method.
        /// </summary>
        public virtual DataSet UpdateSePreDefDentalContract_V4(DataSet updatedDataSet) {
            try {
                TandenModifier tModifier = new TandenModifier();
                tModifier.LoginInfo = this.LoginInfo;

                //Ensure that tables listed in UpdateStoredProcDefinition/TableAdapter are re-inserted before the parent SE-table
                if ((updatedDataSet.Tables.Contains("SePreDefDentalContract")) && (updatedDataSet.Tables["SePreDefDentalContract"].Rows.Count > 0)) {
                    updatedDataSet = tModifier.UpdateSePreDefDentalContract_V3(updatedDataSet);

                    // The diagnosis table is written only when the parent table had rows and was
                    // written first.
                    if ((updatedDataSet.Tables.Contains("SePreDefDentalContractDiagnosis")) && (updatedDataSet.Tables["SePreDefDentalContractDiagnosis"].Rows.Count > 0)) {
                        updatedDataSet = tModifier.UpdateSePreDefDentalContractDiagnosis_V3(updatedDataSet);
                    }
                }

                return updatedDataSet;
            }
            catch (Exception ex) {
                throw ex;
            }
        }

        /// <summary>
        /// Sends one file attachment to the service with the given client certificate and returns
        /// the service's receipt. Network failures, SOAP faults and any other errors are each
        /// rethrown as an OpusException of type ServerGeneral.
        /// </summary>
        public ReceiptType FileSendAttachment_V4(int businessID, string clinicId, string orgNumber, string userId, string filename, string contentType, byte[] base64Content, string externalId, string transactionid, bool endflag, Guid requestId, System.Security.Cryptography.X509Certificates.X509Certificate2 cert) {
            ReceiptType retVal = null;
            TandenServiceXmlWrapper_V4 service = new TandenServiceXmlWrapper_V4(UrlEndpoint, WSDefaultTimeout);

            try {
                service.RequireMtom = true; //otherwise the certificate will not be sent!
                service.ClientCertificates.Add(cert);

                SendAttachmentRequest2Type request = new SendAttachmentRequest2Type();
                base64Binary b64Content = new base64Binary();
                b64Content.contentType = contentType;
                b64Content.Value = base64Content;
                // The request ID Guid is sent in its default string format, with dashes.
                request.requestid = requestId.ToString();
                request.vendorname = this._vendorname;
                request.versionnumber = this._productVersion;
                request.productname = this._productname;
                request.content = b64Content;
                request.filename = filename;
                request.clinicid = clinicId;
                request.endflag = endflag;
                request.userid = userId;     // The user´s social security number
                request.externalid = externalId;
                // Dashes are removed from the organization number, so "12-34" is sent as "1234".
                request.organizationnumber = orgNumber.Replace("-", "");
                // The transaction ID is left-padded with zeros to ten characters, so "123" becomes
                // "0000000123". Longer IDs are sent unchanged.
                request.transactionid = transactionid.PadLeft(10, '0');

                retVal = service.FKTVSendAttachmentv2(request);
            }
            catch (WebException ex) {
                // The catch blocks go from most to least specific, so a SoapException keeps its
                // fault detail text and is not caught by the general handler.
                throw new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, ex);
            }
            catch (System.Web.Services.Protocols.SoapException ex) {
                throw new OpusException(ex.Detail.InnerText, OpusExceptionType.ServerGeneral, ex);
            }
            catch (Exception ex) {
                throw new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
            }
            return retVal;
        }

        /// <summary>
        /// Runs the modifier's claim amount correction in its own transaction, rolling back and
        /// rethrowing on failure and always closing the connection.
        /// </summary>
        public void CorrectClaimAmountResult_V4(Guid requestID, int patientActorID, decimal amount) {
            TandenModifier tModifier = new TandenModifier();
            tModifier.LoginInfo = LoginInfo;

            SqlTransaction transaction;
            SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);

            // Opening the connection and starting the transaction happen before the try, so a
            // failure there propagates directly with no rollback attempted.
            sqlConn.Open();
            transaction = sqlConn.BeginTransaction();

            try {
                tModifier.CorrectClaimAmountResult_V3(ref sqlConn, ref transaction, requestID, patientActorID, amount);
                transaction.Commit();
            }
            catch (Exception ex) {
                transaction.Rollback();

                throw ex;
            }
            finally {
                sqlConn.Close();
            }
        }

        /// <summary>
        /// Counts invoices for a request ID through the fetcher, using this facade's login data.
        /// </summary>
        public int CountInvoiceByRequestID_V4(Guid requestID) {
            TandenFetcher tFetcher = new TandenFetcher();
            tFetcher.LoginInfo = LoginInfo;

            try {
                return tFetcher.CountInvoiceByRequestID_V3(requestID);
            }
            catch (Exception ex) {
                throw ex;
            }
        }

        /// <summary>
        /// Counts contract messages for a patient through the fetcher, using this facade's login
        /// data.
        /// </summary>
        public int CountUnsubmittedDentalContractMsg_V4(int patientID) {
            TandenFetcher tFetcher = new TandenFetcher();
            tFetcher.LoginInfo = LoginInfo;

            try {
                return tFetcher.CountUnsubmittedDentalContractMsg_V3(patientID);
            }
            catch (Exception ex) {
                throw ex;
            }
        }

        /// <summary>
        /// Fetches the claim message for a request through the fetcher. includeTreatments is passed
        /// on unchanged.
        /// </summary>
        public DataSet GetClaimMessageByRequestID_V4(Guid requestID, bool includeTreatments) {
            TandenFetcher tFetcher = new TandenFetcher();
            tFetcher.LoginInfo = LoginInfo;
            try {
                return tFetcher.GetClaimMessageByRequestID_V3(requestID, includeTreatments);
            }
            catch (Exception ex) {
                throw ex;
            }
        }

        /// <summary>
        /// Passes Guid.Empty as the request ID, which selects every request for the business.
        /// </summary>
        public virtual DataSet GetPreAssessmentClaimResponse_V4(int businessID) {
            return GetPreAssessmentClaimResponse_V4(businessID, Guid.Empty);
        }

        /// <summary>
		/// Returns a DataSet containing any Pre-Assessment Claim Response messages for a specific businessID.
		/// </summary>
		/// <param name="businessID">The businessID to select on</param>
		/// <param name="requestID">The requestID to select on, or Guid.Empty for all</param>
		/// <returns>A DataSet with three tables, for easier use in a Crystal Report</returns>
		public virtual DataSet GetPreAssessmentClaimResponse_V4(int businessID, Guid requestID) {
            // Loads the pre-assessment response messages for the business from the
            // SeFKResponseMessage table. Each stored XMLMessage blob is turned back into a
            // response object, and older message versions are converted to the V4 type. Every V3
            // or V4 pre-assessment claim response is then handed to AddPAClaimResponseRow_V4,
            // together with its source row, to fill the result tables.
            TandenFetcher tFetcher = new TandenFetcher();
            tFetcher.LoginInfo = LoginInfo;

            DataSet tmpDataSet = tFetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, FKResoponseType.PreAssessment, requestID);
            DataSet retDataSet = new DataSet();

            MemoryStream ms = null;
            object tempObj = null;
            GetMessageResponseType response = null;
            PreAssessmentClaimResponse3Type pacResponse = null;
            PreAssessmentClaimResponse4Type pacResponse2 = null;

            // All three result tables carry a RequestID column, so rows for one message can be
            // joined across them.
            retDataSet.Tables.Add(new DataTable("PreAssessmentClaimResponse"));
            retDataSet.Tables.Add(new DataTable("ItemResult"));
            retDataSet.Tables["PreAssessmentClaimResponse"].Columns.Add("RequestID", Type.GetType("System.Guid"));
            retDataSet.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimID", Type.GetType("System.String"));
            retDataSet.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimAmount", Type.GetType("System.Decimal"));
            retDataSet.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimStatus", Type.GetType("System.String"));
            retDataSet.Tables["PreAssessmentClaimResponse"].Columns.Add("ReceivedTime", Type.GetType("System.DateTime"));
            retDataSet.Tables["ItemResult"].Columns.Add("RequestID", Type.GetType("System.Guid"));
            retDataSet.Tables["ItemResult"].Columns.Add("ItemID", Type.GetType("System.Int32"));
            retDataSet.Tables["ItemResult"].Columns.Add("ItemStatus", Type.GetType("System.String"));
            retDataSet.Tables["ItemResult"].Columns.Add("ReimbursementComment", Type.GetType("System.String"));
            retDataSet.Tables["ItemResult"].Columns.Add("Diagnosis", Type.GetType("System.Int32"));
            retDataSet.Tables["ItemResult"].Columns.Add("Treatment", Type.GetType("System.Int32"));
            retDataSet.Tables["ItemResult"].Columns.Add("Tooth", Type.GetType("System.Int32"));
            retDataSet.Tables["ItemResult"].Columns.Add("Position", Type.GetType("System.Int32"));
            retDataSet.Tables["ItemResult"].Columns.Add("ObsoleteClaimId", Type.GetType("System.Int32"));
            retDataSet.Tables.Add(new DataTable("CommentaryDetail"));
            retDataSet.Tables["CommentaryDetail"].Columns.Add("RequestID", Type.GetType("System.Guid"));
            retDataSet.Tables["CommentaryDetail"].Columns.Add("Id", Type.GetType("System.Int32"));
            retDataSet.Tables["CommentaryDetail"].Columns.Add("Code", Type.GetType("System.Int32"));
            retDataSet.Tables["CommentaryDetail"].Columns.Add("Commentary", Type.GetType("System.String"));

            for (int x = 0; x < tmpDataSet.Tables["SeFKResponseMessage"].Rows.Count; x++) {
                DataRow newRow = retDataSet.Tables["PreAssessmentClaimResponse"].NewRow();

                XmlSerializer claimDeserializer = new XmlSerializer(typeof(GetMessageResponseType));

                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter f = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                f.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();

                // The XMLMessage column is read as a byte array. A row whose column is DBNull
                // makes this cast throw.
                ms = new MemoryStream((byte[])tmpDataSet.Tables["SeFKResponseMessage"].Rows[x]["XMLMessage"]);
                tempObj = f.Deserialize(ms);

                // Conversion goes one version at a time: a V2 object is converted to V3 first, so
                // the V3 check below can then convert it on to V4.
                if (tempObj.GetType() == typeof(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)) {
                    tempObj = (OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)(OPUS.DataAccess.Dental.TandenV2.GetMessageResponseType)tempObj;
                }

                if (tempObj.GetType() == typeof(OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)) {
                    response = (OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType)((OPUS.DataAccess.Dental.TandenV3.GetMessageResponseType)tempObj);
                }
                else if (tempObj.GetType() == typeof(OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType)) {
                    response = ((OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType)tempObj);
                }

                // Only items of type PreAssessmentClaimResponse3Type or
                // PreAssessmentClaimResponse4Type add rows, and any other item type leaves the
                // result tables unchanged.
                if (response != null && response.Item != null && response.Item.GetType() == typeof(PreAssessmentClaimResponse3Type)) {
                    pacResponse = (PreAssessmentClaimResponse3Type)response.Item;
                    AddPAClaimResponseRow_V4(ref retDataSet, pacResponse, tmpDataSet.Tables["SeFKResponseMessage"].Rows[x]);
                    ms.Close();
                }
                else if (response != null && response.Item != null && response.Item.GetType() == typeof(PreAssessmentClaimResponse4Type)) {
                    pacResponse2 = (PreAssessmentClaimResponse4Type)response.Item;
                    AddPAClaimResponseRow_V4(ref retDataSet, pacResponse2, tmpDataSet.Tables["SeFKResponseMessage"].Rows[x]);
                    ms.Close();
                }

                // Both typed responses are cleared after each message, so one iteration's claim
                // object cannot be reused by the next.
                pacResponse = null;
                pacResponse2 = null;
            }
            return retDataSet;
        }

        /// <summary>
        /// Passes Guid.Empty as the request ID, which requests every request for the business.
        /// </summary>
        public virtual DataSet GetPreAssessmentSTBResponse_V4(int businessID) {
            return GetPreAssessmentSTBResponse_V4(businessID, Guid.Empty);
        }

        /// <summary>
		/// Sends the UpdateSubscription message to TSF
		/// </summary>
		/// <param name="strUserSSN">The personal number of the user (social security number).</param>
		/// <param name="businessID">The NBUserID to use when selecting certificate.</param>
		/// <param name="organizationNo">Organization number of the contract to be sent</param>
		/// <param name="ds">DataSet with relevant contract information</param>
		/// <returns></returns>
		public virtual Guid TandenUpdateSubscription_V4(string strUserSSN, int businessID, string organizationNo, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo) {

            // Sends the first contract row of ds as a subscription payment request, with the
            // client certificate chosen for businessID. An empty contract table returns Guid.Empty
            // without contacting the service. After a successful reply the contract message is
            // recorded as submitted, and the reply's request ID is returned.
            OpusException opEx = null;
            TandenModifier tModifier = new TandenModifier();
            ResponseType response = null;

            try {

                // An empty contract table returns Guid.Empty before any certificate, identity or
                // service call is made.
                if (ds.Tables["SEDentalCareContract"].Rows.Count < 1) {
                    return Guid.Empty;
                }

                // Setup datastructures
                SubscriptionDentalCareNotificationRequest4Type request = new SubscriptionDentalCareNotificationRequest4Type();
                SubscriptionPayment4Type subscription = new SubscriptionPayment4Type();
                ATBUsageType2 atb = new ATBUsageType2();
                TandenService service = new TandenService(UrlEndpoint, WSCriticalTimeout);
                // The certificate is looked up by businessID, so a failed lookup surfaces through
                // the catch below as an OpusException.
                service.ClientCertificates.Add(GetTandenCertificate_V4(businessID));

                ItemChoiceType7 userType = ItemChoiceType7.socialsecuritynumber;
                string strPID = "";
                DataRow dr = null;

                //DS must only have a single row! (Or probably normally at least 1, no need to check...)
                dr = ds.Tables["SEDentalCareContract"].Rows[0];
                // userType is passed by ref and set by the identity lookup, and is then sent as
                // ItemElementName so the service knows which kind of identity strPID holds.
                strPID = GetPatientIdentity_V4((int)dr["PatientActor_ID"], ref userType, country, displayedPersonalNo, euCertificate, passportNo);

                //Header
                request.requestid = dr["RequestID"].ToString();
                // Request header fields come from the contract row and this facade's product and
                // vendor fields. Dashes and spaces are removed from the organization number, and
                // dashes from the user ID.
                request.productname = _productname;
                request.versionnumber = _productVersion;
                request.organizationnumber = organizationNo.Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.clinicid = dr["CliniCID"].ToString();
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.SubscriptionDentalCarev3.ToString();
                request.Item = strPID;
                request.ItemElementName = userType;
                request.externalid = dr["SeDentalCareContractMessageID"].ToString();

                //Payload
                subscription.contractid = dr["DentalcareContractID"].ToString();
                // Item1 carries the payload, which here holds only the contract ID.
                request.Item1 = subscription;

                //atb
                int atbdemand = Decimal.ToInt32(General.Functions.NotDBNullDecimal(dr["ATBDemand"]));
                // Decimal.ToInt32 truncates toward zero, so an ATB demand of 2.9 sends "2" and a
                // demand of 0.5 leaves atbusage unset.
                if (atbdemand > 0) {
                    atb.atbnumber = atbdemand.ToString();
                    atb.teethcount = dr["TeethCount"].ToString();
                    atb.untreatedteethcount = dr["UntreatedTeethCount"].ToString();
                    request.atbusage = atb;
                }

                //stb
                if ((dr["STBAmount"] != System.DBNull.Value) && (dr["STBCause"] != System.DBNull.Value)) {
                    // The STB cause is sent only when both STBAmount and STBCause are set. The
                    // amount itself is not part of the request.
                    request.stbcause = dr["STBCause"].ToString();
                }

                //Send Message
                response = service.FKTVSubscriptionDentalCarev4(request);

                // A null reply and an ErrorResponseType reply are stored rather than thrown here.
                // They are thrown after the try, so the submitted state is not saved for them.
                if (response == null) {
                    opEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (response.GetType() == typeof(ErrorResponseType)) {
                    opEx = base.GetOpusException_V4((ErrorResponseType)response, true);
                }

            }
            catch (Exception ex) {
                OpusException opEx2 = null;
                // Types are matched exactly with GetType, so a class derived from WebException or
                // SoapException falls through to the general ServerGeneral branch.
                if (ex.GetType() == typeof(WebException)) {
                    opEx2 = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                }
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException)) {
                    System.Web.Services.Protocols.SoapException soapException = (System.Web.Services.Protocols.SoapException)ex;
                    opEx2 = new OpusException(soapException.Detail.InnerText, OpusExceptionType.ServerGeneral, soapException);
                }
                else if (ex.GetType() == typeof(OpusException)) {
                    // An OpusException raised inside the try is rethrown as it is rather than
                    // wrapped again.
                    opEx2 = (OpusException)ex;
                }
                else {
                    opEx2 = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }
                throw (opEx2);
            }
            // Throwing here, after the try, keeps a failed reply from reaching the database step
            // below.
            if (opEx != null)
                throw opEx;

            try {
                DataRow dr = ds.Tables["SEDentalCareContract"].Rows[0];

                SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
                sqlConn.Open();
                // The contract and message IDs are passed as strings, and no transaction is used
                // for this write.
                tModifier.SaveSubmittedDentalCareContract_V3(dr["SeDentalCareContractID"].ToString(), dr["SeDentalCareContractMessageID"].ToString(), ref sqlConn);
                sqlConn.Close();
                // The returned Guid is parsed from the reply's requestid, and new Guid throws
                // FormatException when that string is not a valid Guid.
                return new Guid(response.requestid);
            }
            catch (Exception ex2) {
                throw ex2;
            }
        }

        /// <summary>
		/// Sends the ModifyDentalCareContract message to the Swedish National Dental Board 
		/// </summary>
		/// <param name="contractRow">The contract row from a SEDentalCareContract typed datatable. 
		/// *Note: This wont work with a untyped DataRow...Overload this method if you should 
		/// be using a untyped DataRow.</param>
		/// <param name="strUserSSN">The personal number of the user (social security number).</param>
		/// <param name="businessID">The clinic ID to use when selecting certificate.</param>
		/// <returns>A System.Guid containing the requestID for the recently sent message.</returns>
		/// <exception cref="System.Exception">Exception will be thrown if errors occur.</exception>
		/// <exception cref="System.Security.Cryptography.CryptographicException">
		/// CryptographicException will be thrown if errors occur regarding certificate or signature... 
		/// </exception>
		public virtual Guid TandenModifyDentalCareContract_V4(DataRow contractRow, string strUserSSN, int businessID, string country, string displayedPersonalNo, string euCertificate, string passportNo) {

            // Validates the organization, user and clinic, then sends either a cancellation or a
            // changed end date for the contract row. Guid.Empty is returned without sending when
            // verification fails, when neither change field is set, or when the row has no
            // RequestID. After a successful reply the message is recorded as submitted, and the
            // reply's request ID is returned.
            OpusException opEx = null;
            ResponseType response = null;
            TandenModifier tModifier = new TandenModifier();
            try {

                // Check that the Org and User has a valid relation
                string strOrgNumber = General.Functions.NotDBNullString(contractRow["OrganizationNumber"]);
                string strUserID = strUserSSN;
                int clinicID = General.Functions.NotDBNullInt(contractRow["ClinicID"]);
                // A failed verification returns Guid.Empty before any certificate or service call.
                if (!VerifyData_V4(strOrgNumber, strUserID, clinicID.ToString(), "193801033907")) {
                    return Guid.Empty;
                }

                // Both change values are nullable, so exactly one of them is set below and the
                // payload can tell which kind of change was requested.
                bool? cancelContract = null;
                DateTime? changedEndDate = null;

                // CancelContract takes priority: when it is set, any ChangedEndDate in the row is
                // ignored.
                if (contractRow["CancelContract"] != System.DBNull.Value) {
                    cancelContract = (bool)contractRow["CancelContract"];
                }
                else if (contractRow["ChangedEndDate"] != System.DBNull.Value) {
                    changedEndDate = (DateTime)contractRow["ChangedEndDate"];
                }
                else {
                    //Should never occur, but no operation then...
                    return Guid.Empty;
                }

                // Setup datastructures
                SubscriptionDentalCareNotificationRequest4Type request = new SubscriptionDentalCareNotificationRequest4Type();
                SubscriptionDefinition4Type subscription = new SubscriptionDefinition4Type();
                TandenService service = new TandenService(UrlEndpoint, WSCriticalTimeout);
                // The certificate is looked up by businessID, so a failed lookup surfaces through
                // the catch below as an OpusException.
                service.ClientCertificates.Add(GetTandenCertificate_V4(businessID));
                ItemChoiceType7 userType = ItemChoiceType7.socialsecuritynumber;

                //Get the patient identity
                string strPID = GetPatientIdentity_V4((int)contractRow["PatientActor_ID"], ref userType, country, displayedPersonalNo, euCertificate, passportNo);

                // The RequestID check comes after the certificate and patient identity lookups, so
                // those run even when nothing is sent.
                if (contractRow["RequestID"] == System.DBNull.Value) {
                    return System.Guid.Empty;
                }

                //Header
                request.requestid = contractRow["RequestID"].ToString();
                request.productname = _productname;
                request.versionnumber = _productVersion;
                request.organizationnumber = contractRow["OrganizationNumber"].ToString().Replace("-", "");
                request.organizationnumber = request.organizationnumber.Replace(" ", "");
                request.clinicid = contractRow["ClinicID"].ToString();
                request.vendorname = _vendorname;
                request.userid = strUserSSN.Replace("-", "");
                // This request names the SubscriptionDentalCarev4 interface, while the
                // subscription payment method above names SubscriptionDentalCarev3.
                request.shsinvokedinterface = RequestTypeShsinvokedinterface.SubscriptionDentalCarev4.ToString();
                request.Item = strPID;
                request.ItemElementName = userType;
                request.externalid = contractRow["SeDentalCareContractMessageID"].ToString();

                //Payload
                subscription.contractid = contractRow["DentalCareContractID"].ToString();
                // subscription.Item receives either the boxed cancel flag or the boxed end date,
                // and the service reads whichever one is present.
                if (cancelContract != null) {
                    subscription.Item = cancelContract;
                }
                else {
                    subscription.Item = changedEndDate;
                }

                request.Item1 = subscription;

                //Send Message
                response = service.FKTVSubscriptionDentalCarev4(request);


                // A null reply or an ErrorResponseType reply is kept and thrown after the try, so
                // the submitted state is saved only for a successful reply.
                if (response == null) {
                    opEx = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (response.GetType() == typeof(ErrorResponseType)) {
                    opEx = base.GetOpusException_V4((ErrorResponseType)response, true);
                }
            }
            catch (Exception ex) {
                // Exceptions are translated the same way as in the subscription payment method:
                // exact-type checks for WebException and SoapException, OpusException passed
                // through, and anything else wrapped as ServerGeneral.
                OpusException opEx2 = null;
                if (ex.GetType() == typeof(WebException)) {
                    opEx2 = new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                }
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException)) {
                    System.Web.Services.Protocols.SoapException soapException = (System.Web.Services.Protocols.SoapException)ex;
                    opEx2 = new OpusException(soapException.Detail.InnerText, OpusExceptionType.ServerGeneral, soapException);
                }
                else if (ex.GetType() == typeof(OpusException)) {
                    opEx2 = (OpusException)ex;
                }
                else {
                    opEx2 = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }

                throw (opEx2);
            }

            // Throwing here, after the try, keeps a failed reply from reaching the database step
            // below.
            if (opEx != null)
                throw opEx;

            // Declared outside the try so the finally block can close the connection whether or
            // not the save succeeds.
            SqlConnection sqlConn = null;
            try {
                sqlConn = new SqlConnection(LoginInfo.ConnectionString);
                sqlConn.Open();
                tModifier.SaveSubmittedDentalCareContract_V3(contractRow["SeDentalCareContractID"].ToString(), contractRow["SeDentalCareContractMessageID"].ToString(), ref sqlConn);
                // new Guid throws FormatException when the reply's requestid is not a valid Guid
                // string. The finally block still closes the connection.
                return new Guid(response.requestid);
            }
            catch (Exception ex2) {
                throw ex2;
            }
            finally {
                if (sqlConn != null)
                    sqlConn.Close();
            }
        }
    }
}
