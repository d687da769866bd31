/*
 * Moves dental-care contract data between DataSets, the SQL database and the V7 dental web
 * service. It sends a patient's contract as a subscription notification, saves contract, diagnosis
 * and message rows inside one SQL transaction, and reads stored service responses back into flat
 * result tables. The sending path builds a request from the first SEDentalCareContract row and
 * posts it with the business's client certificate. An error reply becomes an OpusException, and
 * the contract is marked as submitted only after the reply passes. The reading paths fetch
 * unhandled SeFKResponseMessage rows of one response kind, turn each stored byte array back into
 * an object with a BinaryFormatter, and copy the matching payload into tables built in code. Each
 * method that reaches the database creates its own TandenModifier or TandenFetcher and gives it
 * this facade's LoginInfo before use.
 */
using System;
using System.Collections.Generic;
using System.Security.Cryptography.X509Certificates;
using System.Data.SqlClient;
using System.Data;
using OPUS.General;

namespace OPUS.DataAccess.Dental
{
    using Main = OPUS.Main;
	/// <summary>
	/// This class creates a link between the web and the database concerning dental information.
	/// </summary>
	public partial class TandenFacade : Base
	{
        /// <summary>
        /// Sends row 0 of ds's SEDentalCareContract table as a subscription notification and
        /// returns the reply's request ID as a Guid. Other rows in that table are ignored. An empty
        /// table returns Guid.Empty before any service call is made. The row is recorded as
        /// submitted only after a non-error reply, so a failed send leaves it unmarked. The ref on
        /// ds is never reassigned here.
        /// </summary>
        public Guid TandenUpdateSubscription_V7(string strUserSSN, int businessID, string organizationNo, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // Holds a service-level failure so it can be thrown after the try. Throwing it inside
            // would pass it through the catch and wrap it again with GetOpusException.
            OpusException oe = null;

            TandenV7.ResponseType response = null;
            // Created before the try because the second block below uses it to record the
            // submission.
            TandenModifier tandenModifier = new TandenModifier();
            tandenModifier.LoginInfo = LoginInfo;
            try
            {
                #region validation
                // DataTableCollection lookups ignore case when only one table matches, so this
                // name and the "SeDentalCareContract" spelling used elsewhere reach the same
                // table.
                if (ds.Tables["SEDentalCareContract"].Rows.Count < 1)
                {
                    return Guid.Empty;
                }
                #endregion

                TandenV7.SubscriptionDentalCareNotificationRequest4Type notification = new OPUS.DataAccess.Dental.TandenV7.SubscriptionDentalCareNotificationRequest4Type();
                TandenV7.SubscriptionPayment4Type subscriptionPayment = new TandenV7.SubscriptionPayment4Type();
                TandenV7.ATBUsageType2 atbStatus = new TandenV7.ATBUsageType2();
                // This call uses WSCriticalTimeout, while the attachment upload below uses
                // WSDefaultTimeout.
                TandenV7.TandenService tandenService = new OPUS.DataAccess.Dental.TandenV7.TandenService(this.UrlEndpoint, this.WSCriticalTimeout);
                // The client certificate is chosen per business, so the call authenticates as the
                // business given by businessID.
                tandenService.ClientCertificates.Add(this.GetTandenCertificate_V7(businessID));
                // The default identity kind is socialsecuritynumber. GetPatientIdentity_V7
                // receives it by ref and may change it to match the kind of identifier it returns.
                TandenV7.ItemChoiceType6 itemChoiceNotificationRequest = TandenV7.ItemChoiceType6.socialsecuritynumber;
                string subscriptionPatientFK = "";

                DataRow sedentalcareContractRow = null;
                sedentalcareContractRow = ds.Tables["SEDentalCareContract"].Rows[0];

                // Returns the patient identifier string and sets itemChoiceNotificationRequest to
                // its kind. Both go onto notification.Item and ItemElementName below and must stay
                // paired.
                subscriptionPatientFK = this.GetPatientIdentity_V7(
                    (int)sedentalcareContractRow["PatientActor_ID"],
                    ref itemChoiceNotificationRequest,
                    country,
                    displayedPersonalNo,
                    euCertificate,
                    passportNo);
                notification.requestid = sedentalcareContractRow["RequestID"].ToString();
                notification.productname = _productname;
                notification.versionnumber = _productVersion;
                // Dashes and then spaces are removed, so "5566-77 8899" is sent as "5566778899".
                notification.organizationnumber = organizationNo.Replace("-", "");
                notification.organizationnumber = notification.organizationnumber.Replace(" ", "");
                notification.clinicid = sedentalcareContractRow["CliniCID"].ToString();
                notification.vendorname = _vendorname;
                // Only dashes are removed from the user ID, so "12-34" becomes "1234", but any
                // spaces are kept.
                notification.userid = strUserSSN.Replace("-", "");
                // The interface name is sent as the enum member's name, produced by ToString.
                notification.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV7.RequestTypeShsinvokedinterface.SubscriptionDentalCarev3.ToString();
                notification.Item = subscriptionPatientFK; //Socialsecuritynumber, pstn or euoridentificationnumber
                notification.ItemElementName = itemChoiceNotificationRequest;
                // The contract's message ID serves as the external ID. The same value is later
                // passed to SaveSubmittedDentalCareContract_V3, which ties the sent message to the
                // saved record.
                notification.externalid = sedentalcareContractRow["SeDentalCareContractMessageID"].ToString();
                // The payment part carries only the contract ID and is attached to the
                // notification as Item1.
                subscriptionPayment.contractid = sedentalcareContractRow["DentalcareContractID"].ToString();
                notification.Item1 = subscriptionPayment;

                // Decimal.ToInt32 truncates toward zero, so an ATBDemand of 3.7 is sent as "3". A
                // value outside the int range throws OverflowException.
                int RALLAVIKTotalATBQuantityUsed = System.Decimal.ToInt32(Functions.NotDBNullDecimal(sedentalcareContractRow["ATBDemand"]));
                // The atbusage element is attached only when the count is positive. At zero or
                // below, TeethCount and UntreatedTeethCount are not read and no atbusage is sent.
                if (RALLAVIKTotalATBQuantityUsed > 0)
                {
                    atbStatus.atbnumber = RALLAVIKTotalATBQuantityUsed.ToString();
                    atbStatus.teethcount = sedentalcareContractRow["TeethCount"].ToString();
                    atbStatus.untreatedteethcount = sedentalcareContractRow["UntreatedTeethCount"].ToString();
                    notification.atbusage = atbStatus;
                }
                // Check wheighter STB is requested or not, STBAmount can contain NULL!
                if (sedentalcareContractRow["STBAmount"] != System.DBNull.Value && sedentalcareContractRow["STBCause"] != System.DBNull.Value)
                {
                    // STBAmount is only used as a condition and is never sent. Only the cause goes
                    // out, and only when both columns are non-null.
                    notification.stbcause = sedentalcareContractRow["STBCause"].ToString();
                }
                // Any exception from the call goes to the catch below and is rethrown through
                // GetOpusException.
                response = tandenService.FKTVSubscriptionDentalCarev4(notification);
                #region validation
                if (response == null)
                {
                    oe = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (response.GetType() == typeof(OPUS.DataAccess.Dental.TandenV7.ErrorResponseType))
                {
                    // An error reply is converted by GetOpusException_V7 and thrown after the try.
                    oe = GetOpusException_V7((OPUS.DataAccess.Dental.TandenV7.ErrorResponseType)response, true);
                }
                #endregion
            }
            catch (Exception e)
            {
                throw this.GetOpusException(e);
            }
            // Thrown outside the try so the caller gets this OpusException as it was built.
            if (oe != null)
            {
                throw oe;

            }
            // Mark Dental contract as saved, so it won't be send next time
            try
            {
                DataRow sedentalcareContractRow = null;
                // Row 0 is read again because the earlier variable was declared inside the first
                // try block.
                sedentalcareContractRow = ds.Tables["SEDentalCareContract"].Rows[0];
                // This save runs on a plain connection with no transaction.
                SqlConnection sqlConn = new SqlConnection(this.LoginInfo.ConnectionString);
                sqlConn.Open();
                // Records the contract as submitted by its row ID and message ID, so the same
                // contract is not sent again.
                tandenModifier.SaveSubmittedDentalCareContract_V3(
                    sedentalcareContractRow["SeDentalCareContractID"].ToString(),
                    sedentalcareContractRow["SeDentalCareContractMessageID"].ToString(),
                    ref sqlConn);
                sqlConn.Close();

                // The request ID is parsed from the reply with new Guid. A string that is not in a
                // Guid format throws FormatException here, after the record has already been
                // saved.
                return new Guid(response.requestid);
            }
            catch (Exception e)
            {
                throw e;
            }
        }
        /// <summary>
        /// Runs the three-argument overload inside its own connection and transaction. It commits
        /// on return, rolls back and rethrows on any exception, and closes the connection in every
        /// case. Callers that already hold a transaction should call the overload directly.
        /// </summary>
        public DataSet SaveDentalCareContract_V7(DataSet dsToSave)
        {
            SqlTransaction sqlTransaction = null;
            SqlConnection sqlConn = null;
            try
            {
                sqlConn = new SqlConnection(this.LoginInfo.ConnectionString);
                sqlConn.Open();
                sqlTransaction = sqlConn.BeginTransaction();
                DataSet returnDataSet =  this.SaveDentalCareContract_V7(dsToSave, ref sqlTransaction, ref sqlConn);
                sqlTransaction.Commit();;
                return returnDataSet;
            }
            catch (Exception)
            {
                // The transaction is still null if opening the connection or beginning the
                // transaction failed, so there is nothing to roll back.
                if (sqlTransaction != null)
                {
                    sqlTransaction.Rollback();
                }
                throw;
            }
            finally
            {
                if (sqlConn != null)
                {
                    sqlConn.Close();
                }
            }
        }
        /// <summary>
        /// Writes dsToSave through TandenModifier in a fixed order: first deleted diagnosis rows,
        /// then deleted message rows, then the contract table, then added or modified diagnosis and
        /// message rows. All steps use the caller's connection and transaction. It returns dsToSave
        /// with all changes accepted. Any exception is rethrown before AcceptChanges runs, so row
        /// states stay as they were.
        /// </summary>
        public DataSet SaveDentalCareContract_V7(DataSet dsToSave, ref SqlTransaction sqlTransaction, ref SqlConnection sqlConn)
        {
            try
            {
                TandenModifier tandenModifier = new TandenModifier();
                tandenModifier.LoginInfo = LoginInfo;
                // GetChanges(Deleted) collects deleted rows from every table and returns null when
                // none exist, which is why each check below tests for null first.
                DataSet dsChanges = dsToSave.GetChanges(DataRowState.Deleted);
                DataSet returnDataSet = null;

                // The modifier's return value replaces dsChanges, so the message check below looks
                // at the DataSet returned by the diagnosis step.
                if (dsChanges != null && dsChanges.Tables.Contains("SeDentalCareContractDiagnosis") && dsChanges.Tables["SeDentalCareContractDiagnosis"].Rows.Count > 0)
                {
                    dsChanges = tandenModifier.UpdateSeDentalCareContractDiagnosis_V3(sqlConn, sqlTransaction, dsChanges);
                }
                if (dsChanges != null && dsChanges.Tables.Contains("SeDentalCareContractMessage") && dsChanges.Tables["SeDentalCareContractMessage"].Rows.Count > 0)
                {
                    dsChanges = tandenModifier.UpdateSeDentalCareContractMessage_V3(sqlConn, sqlTransaction, dsChanges);
                }
                // The whole contract table is passed, not only its changes. The returned DataSet
                // replaces dsToSave, so the added and modified rows below are read from what the
                // modifier returned.
                if (dsToSave != null && dsToSave.Tables.Contains("SeDentalCareContract") && dsToSave.Tables["SeDentalCareContract"].Rows.Count > 0)
                {
                    dsToSave = tandenModifier.UpdateSeDentalCareContract_V3(sqlConn, sqlTransaction, dsToSave);
                }

                // Save added and modified values
                returnDataSet = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
                // Added and modified rows are taken after the contract table has been written, so
                // diagnosis and message inserts run after the contract write.
                if (returnDataSet != null && returnDataSet.Tables.Contains("SeDentalCareContractDiagnosis") && returnDataSet.Tables["SeDentalCareContractDiagnosis"].Rows.Count > 0)
                {
                    returnDataSet = tandenModifier.UpdateSeDentalCareContractDiagnosis_V3(sqlConn, sqlTransaction, returnDataSet);
                    // Merges the modifier's result table back into dsToSave, so the returned
                    // DataSet holds what was written.
                    dsToSave.Merge(returnDataSet.Tables["SeDentalCareContractDiagnosis"]);
                }
                if (returnDataSet != null && returnDataSet.Tables.Contains("SeDentalCareContractMessage") && returnDataSet.Tables["SeDentalCareContractMessage"].Rows.Count > 0)
                {
                    // Added and modified messages go through the _V4 method, while deleted
                    // messages above went through _V3.
                    returnDataSet = tandenModifier.UpdateSeDentalCareContractMessage_V4(sqlConn, sqlTransaction, returnDataSet);
                    dsToSave.Merge(returnDataSet.Tables["SeDentalCareContractMessage"]);
                }
                // AcceptChanges marks every row as unchanged and drops deleted rows, so saving the
                // same DataSet again writes nothing.
                dsToSave.AcceptChanges();
            }
            catch (Exception e)
            {
                throw e;
            }
            return dsToSave;
        }
        /// <summary>
        /// Maps a service subscription onto the detailed overload. A null subscription passes empty
        /// IDs, price -1 and today's dates. The empty contract ID then fails the ID check, so an
        /// already saved contract is deleted and an unsaved one is discarded. A missing care
        /// provider passes null and price -1. Otherwise the price goes through decimal.Parse, which
        /// uses the current culture and throws on null or malformed text.
        /// </summary>
        public DataSet UpdateDentalCareContractInfo_V7(OPUS.DataAccess.Dental.TandenV7.SubscriptionShow3Type subscription, int patientActorID, string orgNo)
        {
            if (subscription != null)
            {
                // A null diagnosis array becomes an empty list.
                List<string> diagnosisList = new List<string>();
                if (subscription.diagnosis != null)
                {
                    for (int i = 0; i < subscription.diagnosis.Length; i++)
                    {
                        diagnosisList.Add(subscription.diagnosis[i]);
                    }
                }
                if (subscription.careproviderid == null)
                {
                    return this.UpdateDentalCareContractInfo_V7(patientActorID,null,subscription.contractid,orgNo,-1,subscription.startdate, subscription.enddate, diagnosisList);
                }
                return this.UpdateDentalCareContractInfo_V7(patientActorID, subscription.careproviderid, subscription.contractid, orgNo, decimal.Parse(subscription.price), subscription.startdate, subscription.enddate, diagnosisList);
            }
            return UpdateDentalCareContractInfo_V7(patientActorID, "", "", "",-1, DateTime.Today, DateTime.Today, new List<string>());
        }
        /// <summary>
        /// Loads the patient's FK-type contract, or adds a new row with ID -1 when there is none,
        /// and writes only the fields that differ. Depending on contractID it then adds missing
        /// diagnoses, deletes the saved contract, or discards all edits. If anything changed, it
        /// saves through SaveDentalCareContract_V7. The return value of that save is ignored, and
        /// the method returns dsDentalCareContract itself.
        /// </summary>
        public DataSet UpdateDentalCareContractInfo_V7(int patientID,string careProviderID, string contractID,string orgNo,decimal price, DateTime startDate, DateTime endDate, List<string> diagnosis)
        {
            try
            {
                // Only Rows[0] is edited, even if the patient has several contracts.
                DataSet dsDentalCareContract = this.GetDentalCareContractByPatientID_V7(patientID, OPUS.Main.DentalCareContractCreationType.FK);
                DataRow drContract = null;
                DataRow tmpDR = null;
                DataView tmpDV = null;
                int tempDiagnosisID = -1;

                // A null orgNo throws NullReferenceException here.
                orgNo = orgNo.Replace("-", "");
                orgNo = orgNo.Replace(" ", "");
                if (dsDentalCareContract.Tables["SeDentalCareContract"].Rows.Count > 0)
                {
                    drContract = dsDentalCareContract.Tables["SeDentalCareContract"].Rows[0];
                }
                else
                {
                    drContract = dsDentalCareContract.Tables["SeDentalCareContract"].NewRow();
                    // -1 marks a row that has not been saved. The NotDBNullInt(...) > 0 check
                    // below relies on this to tell new rows from saved ones.
                    drContract["SeDentalCareContractID"] = -1;
                    drContract["PatientActor_ID"] = patientID;
                    drContract["CreationType"] = (int)OPUS.Main.DentalCareContractCreationType.FK;
                    dsDentalCareContract.Tables["SeDentalCareContract"].Rows.Add(drContract);
                }

                // Active
                if (drContract["Active"] == DBNull.Value || (bool)drContract["Active"] == false)
                {
                    // Each field in this block is assigned only when it is DBNull or differs from
                    // the new value, so a field that already matches gets no assignment.
                    drContract["Active"] = true;
                }
                // OrganizationNumber
                if (drContract["OrganizationNumber"] == DBNull.Value || drContract["OrganizationNumber"].ToString() != orgNo)
                {
                    // The comparison uses orgNo after dashes and spaces are removed, so "5566-77
                    // 8899" matches a stored "5566778899".
                    drContract["OrganizationNumber"] = orgNo;
                }
                // DentalCareContractID
                if (drContract["DentalCareContractID"] == DBNull.Value || drContract["DentalCareContractID"].ToString() != contractID)
                {
                    drContract["DentalCareContractID"] = contractID;
                }
                // CareProviderID
                if (drContract["CareProviderID"] == DBNull.Value || drContract["CareProviderID"].ToString() != careProviderID)
                {
                    drContract["CareProviderID"] = careProviderID;
                }
                // Price
                if (drContract["ContractPrice"] == DBNull.Value || Functions.NotDBNullDecimal(drContract["ContractPrice"]) != price)
                {
                    // The price is stored as given, including the -1 passed when the subscription
                    // has no care provider.
                    drContract["ContractPrice"] = price;
                }
                // StartDate
                if (drContract["StartDate"] == DBNull.Value || (DateTime)drContract["StartDate"] != startDate)
                {
                    // DateTime equality includes the time of day, so a stored value that differs
                    // only in time is overwritten.
                    drContract["StartDate"] = startDate;
                }
                // EndDate
                if (drContract["EndDate"] == DBNull.Value || (DateTime)drContract["EndDate"] != endDate)
                {
                    drContract["EndDate"] = endDate;
                }

                // The contract ID counts as real only when it is not "0" or "-1" and is longer
                // than two characters. For example, "123" passes, while "12" and "" do not. A null
                // contractID throws at the Length check.
                if (contractID != "0" && contractID != "-1" && contractID.Length > 2)
                {
                    #region Diagnosis
                    // The view is used only to test whether a diagnosis code already exists in the
                    // table.
                    tmpDV = new DataView(dsDentalCareContract.Tables["SeDentalCareContractDiagnosis"]);
                    for (int i = 0; i < diagnosis.Count; i++)
                    {
                        // A DataView includes added rows as soon as they are added, so a code
                        // repeated in the list is added only once. Existing codes that are missing
                        // from the list are kept.
                        tmpDV.RowFilter = "DiagnosisCode = " + diagnosis[i];
                        if (tmpDV.Count == 0)
                        {
                            tmpDR = dsDentalCareContract.Tables["SeDentalCareContractDiagnosis"].NewRow();
                            // Temporary keys count down from -1, so the first new row gets -1 and
                            // the second gets -2, and keys stay distinct before saving.
                            tmpDR["SeDentalCareContractDiagnosisID"] = tempDiagnosisID;
                            // For a contract created above, this link holds the -1 placeholder ID.
                            tmpDR["SeDentalCareContract_ID"] = drContract["SeDentalCareContractID"];
                            tmpDR["DiagnosisCode"] = diagnosis[i];
                            dsDentalCareContract.Tables["SeDentalCareContractDiagnosis"].Rows.Add(tmpDR);
                            tempDiagnosisID--;
                        }
                    }
                    #endregion
                }
                else if (Functions.NotDBNullInt(drContract["SeDentalCareContractID"]) > 0)
                {
                    drContract.Delete();
                }
                else
                {
                    // For a new row that was never saved, RejectChanges removes it and undoes
                    // every edit, so HasChanges is false and nothing is written.
                    dsDentalCareContract.RejectChanges();
                }


                // The save runs in its own connection and transaction, through the one-argument
                // overload.
                if (dsDentalCareContract.HasChanges())
                {
                    this.SaveDentalCareContract_V7(dsDentalCareContract);
                }

                return dsDentalCareContract;
            }
            catch (Exception)
            {
                throw;
            }
        }
        /// <summary>
        /// Returns null instead of throwing when the fetch fails, so callers must check for null.
        /// </summary>
        public DataSet GetSePreDefDentalContractByBusinessID_V7(int businessID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = LoginInfo;
                return tandenFetcher.GetSePreDefDentalContractByBusinessID_V3(businessID);
            }
            catch (Exception)
            {
                return null;
            }
        }
        /// <summary>
        /// Writes the predefined contract table and then, only if that table has rows, its
        /// diagnosis table. The diagnosis step receives the DataSet returned by the contract step.
        /// The two steps share no transaction. A missing or empty contract table returns the input
        /// unchanged.
        /// </summary>
        public DataSet UpdateSePreDefDentalContract_V7(DataSet updatedDataSet)
        {
            try
            {
                TandenModifier tandenmodifier = new TandenModifier();
                tandenmodifier.LoginInfo = LoginInfo;
                if (updatedDataSet.Tables.Contains("SePreDefDentalContract") && updatedDataSet.Tables["SePreDefDentalContract"].Rows.Count > 0)
                {
                    updatedDataSet = tandenmodifier.UpdateSePreDefDentalContract_V3(updatedDataSet);

                    if (updatedDataSet.Tables.Contains("SePreDefDentalContractDiagnosis") && updatedDataSet.Tables["SePreDefDentalContractDiagnosis"].Rows.Count > 0)
                    {
                        updatedDataSet = tandenmodifier.UpdateSePreDefDentalContractDiagnosis_V3(updatedDataSet);
                    }
                }
                return updatedDataSet;
            }
            catch (Exception e)
            {
                throw e;
            }
            
        }
        /// <summary>
        /// Sends one file as a SendAttachment request through the XML wrapper, authenticating with
        /// the caller's certificate, and returns the service receipt. Any exception is rewrapped
        /// through GetOpusException.
        /// </summary>
        public TandenV7.ReceiptType FileSendAttachment_V7(int businessID, string clinicId, string orgNumber, string userId, string filename, string contentType, byte[] base64Content, string externalId, string transactionid, bool endflag, Guid requestId, X509Certificate2 cert)
        {
            TandenV7.ReceiptType fileSendAttachmentResponse = null;
            BusinessLogic.Migrated.OPUS.DataAccess.Dental.Tanden.TandenServiceXmlWrapper_V7 tandenServiceXmlWrapper = new BusinessLogic.Migrated.OPUS.DataAccess.Dental.Tanden.TandenServiceXmlWrapper_V7(this.UrlEndpoint, WSDefaultTimeout);
            try
            {
                // MTOM sends the byte content as a binary attachment instead of inline text.
                tandenServiceXmlWrapper.RequireMtom = true;
                tandenServiceXmlWrapper.ClientCertificates.Add(cert);
                TandenV7.SendAttachmentRequest2Type sendAttachmentRequest = new TandenV7.SendAttachmentRequest2Type();
                TandenV7.base64Binary base64binary = new TandenV7.base64Binary();

                base64binary.contentType = contentType;
                // The bytes are assigned as they are; no encoding happens in this method.
                base64binary.Value = base64Content;
                sendAttachmentRequest.requestid = requestId.ToString();
                sendAttachmentRequest.vendorname = this._vendorname;
                sendAttachmentRequest.versionnumber = this._productVersion;
                sendAttachmentRequest.productname = this._productname;
                sendAttachmentRequest.content = base64binary;
                sendAttachmentRequest.filename = filename;
                sendAttachmentRequest.clinicid = clinicId;
                sendAttachmentRequest.endflag = endflag;
                sendAttachmentRequest.userid = userId;

                sendAttachmentRequest.externalid = externalId;
                // Only dashes are removed here; spaces are kept, unlike in the subscription
                // request.
                sendAttachmentRequest.organizationnumber = orgNumber.Replace("-", "");
                // PadLeft widens the ID to ten characters with leading zeros, so "42" becomes
                // "0000000042". Longer strings are unchanged, and a null string throws.
                sendAttachmentRequest.transactionid = transactionid.PadLeft(10, '0');

                fileSendAttachmentResponse = tandenServiceXmlWrapper.FKTVSendAttachmentv2(sendAttachmentRequest);
            }
            catch (Exception e)
            {
                throw this.GetOpusException(e);
            }
            return fileSendAttachmentResponse;
        }
        /// <summary>
        /// Runs CorrectClaimAmountResult_V3 in a transaction of its own. It commits on success,
        /// rolls back and rethrows on failure, and always closes the connection. The connection is
        /// opened before the try, so a failure to open or begin the transaction reaches the caller
        /// directly.
        /// </summary>
        public void CorrectClaimAmountResult_V7(Guid requestID, int patientActorID, decimal amount)
        {
            TandenModifier tandenModifier = new TandenModifier();
            tandenModifier.LoginInfo = LoginInfo;
            SqlConnection sqlConn = new SqlConnection(this.LoginInfo.ConnectionString);
            sqlConn.Open();
            SqlTransaction sqlTransaction = sqlConn.BeginTransaction();
            try
            {
                tandenModifier.CorrectClaimAmountResult_V3(ref sqlConn, ref sqlTransaction, requestID, patientActorID, amount);
                sqlTransaction.Commit();
            }
            catch (Exception e)
            {
                sqlTransaction.Rollback();
				throw e;
            }
            finally
            {
                sqlConn.Close();
            }
        }
        /// <summary>
        /// Thin pass-through to the fetcher. Exceptions are rethrown.
        /// </summary>
        public int CountInvoiceByRequestID_V7(Guid requestID)
        {
            TandenFetcher tandenFetcher = new TandenFetcher();
            tandenFetcher.LoginInfo = LoginInfo;
            try
            {
                return tandenFetcher.CountInvoiceByRequestID_V3(requestID);
            }
            catch (Exception e)
            {
                throw e;
            }
        }
        /// <summary>
        /// Thin pass-through that counts unsubmitted contract messages for the patient.
        /// </summary>
        public int CountUnsubmittedDentalContractMsg_V7(int patientID)
        {
            TandenFetcher tandenFetcher = new TandenFetcher();
            tandenFetcher.LoginInfo = LoginInfo;
            try
            {
                return tandenFetcher.CountUnsubmittedDentalContractMsg_V3(patientID);
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Thin pass-through. includeTreatments is forwarded unchanged.
        /// </summary>
        public DataSet GetClaimMessageByRequestID_V7(Guid requestID, bool includeTreatments)
        {
            TandenFetcher tandenFetcher = new TandenFetcher();
            tandenFetcher.LoginInfo = LoginInfo;
            try
            {
                return tandenFetcher.GetClaimMessageByRequestID_V3(requestID,includeTreatments);
            }
            catch (Exception e)
            {
                throw e;
            }
        }

        /// <summary>
        /// Passes Guid.Empty as the request ID to the two-argument overload.
        /// </summary>
        public DataSet GetPreAssessmentClaimResponse_V7(int businessID)
        {
            return GetPreAssessmentClaimResponse_V7(businessID, Guid.Empty);
        }

        /// <summary>
        /// Builds PreAssessmentClaimResponse, ItemResult and CommentaryDetail tables in code, all
        /// carrying RequestID. It fetches the business's unhandled PreAssessment messages for the
        /// given request. Each stored message is rebuilt from bytes and unwrapped by
        /// GetMessageResponseType_V7. Version 3 and version 4 payloads go to the matching
        /// AddPAClaimResponseRow_V7 overload, which fills the tables through the ref DataSet. Null
        /// results and other payload types are skipped.
        /// </summary>
        public DataSet GetPreAssessmentClaimResponse_V7(int businessID, Guid requestID)
        {
            TandenFetcher tandenFetcher = new TandenFetcher();
            tandenFetcher.LoginInfo = LoginInfo;
            System.IO.MemoryStream xmlMemoryStream = null;
            object serializedObj = null;
            TandenV7.GetMessageResponseType preResponseMsg = null;
            TandenV7.PreAssessmentClaimResponse3Type preAssessmentClaimResponse = null;
            TandenV7.PreAssessmentClaimResponse4Type preAssessmentClaimResponse4 = null;

            System.Data.DataSet dsUnhandledMessages = tandenFetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, Main.FKResoponseType.PreAssessment, requestID);
            System.Data.DataSet returnDataSet = new System.Data.DataSet();
            // The table and column names here must match what AddPAClaimResponseRow_V7 writes into
            // them.
            returnDataSet.Tables.Add(new System.Data.DataTable("PreAssessmentClaimResponse"));
            returnDataSet.Tables.Add(new System.Data.DataTable("ItemResult"));
            returnDataSet.Tables["PreAssessmentClaimResponse"].Columns.Add("RequestID", typeof(System.Guid));
            returnDataSet.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimID", typeof(string));
            returnDataSet.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimAmount", typeof(decimal));
            returnDataSet.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimStatus", typeof(string));
            returnDataSet.Tables["PreAssessmentClaimResponse"].Columns.Add("ReceivedTime", typeof(DateTime));

            returnDataSet.Tables["ItemResult"].Columns.Add("RequestID", typeof(System.Guid));
            returnDataSet.Tables["ItemResult"].Columns.Add("ItemID", typeof(int));
            returnDataSet.Tables["ItemResult"].Columns.Add("ItemStatus", typeof(string));
            returnDataSet.Tables["ItemResult"].Columns.Add("ReimbursementComment", typeof(string));
            returnDataSet.Tables["ItemResult"].Columns.Add("Diagnosis", typeof(int));
            returnDataSet.Tables["ItemResult"].Columns.Add("Treatment", typeof(int));
            returnDataSet.Tables["ItemResult"].Columns.Add("Tooth", typeof(int));
            returnDataSet.Tables["ItemResult"].Columns.Add("Position", typeof(int));
            returnDataSet.Tables["ItemResult"].Columns.Add("ObsoleteClaimId", typeof(int));

            returnDataSet.Tables.Add(new System.Data.DataTable("CommentaryDetail"));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(System.Guid));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(string));

            for (int i = 0; i < dsUnhandledMessages.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {

                DataRow row = returnDataSet.Tables["PreAssessmentClaimResponse"].NewRow();
                System.Xml.Serialization.XmlSerializer xTandenSerializer = new System.Xml.Serialization.XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV7.GetMessageResponseType));
                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter binaryFormatter = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                // The binder is set before Deserialize, so it governs how the stored type names
                // are resolved to types.
                binaryFormatter.Binder = new BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                // The XMLMessage column holds BinaryFormatter bytes, which are read back into an
                // object here.
                xmlMemoryStream = new System.IO.MemoryStream((byte[])dsUnhandledMessages.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                serializedObj = binaryFormatter.Deserialize(xmlMemoryStream);
                preResponseMsg = this.GetMessageResponseType_V7(serializedObj);
                // Exact type comparison is used, so each payload version reaches its own overload.
                if (preResponseMsg != null && preResponseMsg.Item != null && preResponseMsg.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV7.PreAssessmentClaimResponse3Type))
                {
                    preAssessmentClaimResponse = (OPUS.DataAccess.Dental.TandenV7.PreAssessmentClaimResponse3Type)preResponseMsg.Item;								
                    this.AddPAClaimResponseRow_V7(ref returnDataSet, preAssessmentClaimResponse, dsUnhandledMessages.Tables["SeFKResponseMessage"].Rows[i]);
                    xmlMemoryStream.Close();
                }
                else if (preResponseMsg != null && preResponseMsg.Item != null && preResponseMsg.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV7.PreAssessmentClaimResponse4Type))
                {
                    preAssessmentClaimResponse4 = (OPUS.DataAccess.Dental.TandenV7.PreAssessmentClaimResponse4Type)preResponseMsg.Item;
                    this.AddPAClaimResponseRow_V7(ref returnDataSet, preAssessmentClaimResponse4, dsUnhandledMessages.Tables["SeFKResponseMessage"].Rows[i]);
                    xmlMemoryStream.Close();
                }
                // Both payload references are cleared each pass, so a value from the previous
                // message is never reused.
                preAssessmentClaimResponse = null;
				preAssessmentClaimResponse4 = null;
            }

            return returnDataSet;
        }

        public DataSet GetPreAssessmentSTBResponse_V7(int businessID)
        {
            return GetPreAssessmentSTBResponse_V7(businessID, Guid.Empty);
        }

        /// <summary>
        /// Same flow as the claim variant, but for PreAssessmentSTB messages and with a
        /// PreAssessmentSTBResponse table. Every message's Item is cast directly to
        /// PreAssessmentSTBResponse3Type. Another payload type throws InvalidCastException and ends
        /// the whole call.
        /// </summary>
        public DataSet GetPreAssessmentSTBResponse_V7(int businessID, Guid requestID)
        {
            TandenFetcher tandenFetcher = new TandenFetcher();
            tandenFetcher.LoginInfo = LoginInfo;
            System.IO.MemoryStream xmlMemoryStream = null;
            object serializedObj = null;
            TandenV7.PreAssessmentSTBResponse3Type preAssessmentSTBResponse3 = null;
            System.Data.DataSet dsUnhandledMessages = tandenFetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, Main.FKResoponseType.PreAssessmentSTB, requestID);
            System.Data.DataSet returnDataSet = new System.Data.DataSet();
            returnDataSet.Tables.Add(new System.Data.DataTable("PreAssessmentSTBResponse"));
            returnDataSet.Tables.Add(new System.Data.DataTable("ItemResult"));
            returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("RequestID", typeof(System.Guid));
            returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("ClaimID", typeof(string));
            returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("PatientSTBId", typeof(decimal));
            returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("PatientSTBStatus", typeof(string));
            returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("ValidFrom", typeof(DateTime));
            returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("ValidTo", typeof(DateTime));
            returnDataSet.Tables["PreAssessmentSTBResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            returnDataSet.Tables.Add(new System.Data.DataTable("CommentaryDetail"));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(System.Guid));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(string));

            for (int i = 0; i < dsUnhandledMessages.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {

                DataRow row = returnDataSet.Tables["PreAssessmentSTBResponse"].NewRow();
                System.Xml.Serialization.XmlSerializer xTandenSerializer = new System.Xml.Serialization.XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV7.GetMessageResponseType));
                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter binaryFormatter = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                binaryFormatter.Binder = new BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                xmlMemoryStream = new System.IO.MemoryStream((byte[])dsUnhandledMessages.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                serializedObj = binaryFormatter.Deserialize(xmlMemoryStream);
                // A null result from GetMessageResponseType_V7 throws NullReferenceException on
                // .Item here.
                preAssessmentSTBResponse3 = (OPUS.DataAccess.Dental.TandenV7.PreAssessmentSTBResponse3Type)this.GetMessageResponseType_V7(serializedObj).Item;
                this.AddPASTBResponseRow_V7(ref returnDataSet, preAssessmentSTBResponse3, dsUnhandledMessages.Tables["SeFKResponseMessage"].Rows[i]); 
                xmlMemoryStream.Close();
                preAssessmentSTBResponse3 = null;
            }

            return returnDataSet;
        }

        /// <summary>
        /// Reads the business's unhandled Subscription messages without a request filter. Only
        /// SubscriptionDentalCareNotificationResponse4Type payloads are turned into rows; other
        /// types are skipped.
        /// </summary>
        public DataSet GetSubscriptionDentalCareNotificationResponse_V7(int businessID)
        {
            TandenFetcher tandenFetcher = new TandenFetcher();
            tandenFetcher.LoginInfo = LoginInfo;
            System.IO.MemoryStream xmlMemoryStream = null;
            object serializedObj = null;
            TandenV7.GetMessageResponseType expertResponseMsg = null;

            System.Data.DataSet dsUnhandledMessages = tandenFetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, Main.FKResoponseType.Subscription);
            System.Data.DataSet returnDataSet = new System.Data.DataSet();
            returnDataSet.Tables.Add(new System.Data.DataTable("SubscriptionDentalCareNotificationResponse"));
            returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("RequestID", typeof(System.Guid));
            returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("ContractID", typeof(string));
            returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("AtbUsageTotal", typeof(decimal));
            returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("ReceivedTime", typeof(DateTime));
            returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("RfrId", typeof(int));
            returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("RfrStatus", typeof(string));
            returnDataSet.Tables.Add(new System.Data.DataTable("CommentaryDetail"));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(System.Guid));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
            returnDataSet.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(string));

            for (int i = 0; i < dsUnhandledMessages.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                System.Xml.Serialization.XmlSerializer xTandenSerializer = new System.Xml.Serialization.XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV7.GetMessageResponseType));
                System.Runtime.Serialization.Formatters.Binary.BinaryFormatter binaryFormatter = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                binaryFormatter.Binder = new BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                xmlMemoryStream = new System.IO.MemoryStream((byte[])dsUnhandledMessages.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                serializedObj = binaryFormatter.Deserialize(xmlMemoryStream);
                // The stream is closed right after deserializing, because the object is no longer
                // tied to it.
                xmlMemoryStream.Close();
                expertResponseMsg = this.GetMessageResponseType_V7(serializedObj);
                // A null Item throws NullReferenceException at GetType.
                if (expertResponseMsg.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV7.SubscriptionDentalCareNotificationResponse4Type))
                {
                    OPUS.DataAccess.Dental.TandenV7.SubscriptionDentalCareNotificationResponse4Type subscriptionDentalCareResponse4 = (OPUS.DataAccess.Dental.TandenV7.SubscriptionDentalCareNotificationResponse4Type)expertResponseMsg.Item;
                    // ReceivedTime is taken from the stored message row, not from the payload. A
                    // DBNull value throws InvalidCastException.
                    DateTime receivedTime = (DateTime)dsUnhandledMessages.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                    AddSubscriptionDentalCareResponse4Type_V7(subscriptionDentalCareResponse4, returnDataSet, receivedTime);
                }
            }
            return returnDataSet;
        }
        /// <summary>
        /// Adds one response row, then one CommentaryDetail row for each commentary entry. All of
        /// these rows share the Guid parsed from requestid.
        /// </summary>
        private static void AddSubscriptionDentalCareResponse4Type_V7(TandenV7.SubscriptionDentalCareNotificationResponse4Type subscriptionDentalCareResponse4, DataSet returnDataSet, DateTime receivedTime)
		{
			DataRow row = returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].NewRow();
			row["RequestID"]         = new System.Guid(subscriptionDentalCareResponse4.requestid);
			row["ContractID"]        = subscriptionDentalCareResponse4.contractid;
            // An empty string stores 0, while "1500" stores 1500. A null string is not "", so
            // decimal.Parse receives null and throws.
            if (subscriptionDentalCareResponse4.totalreimbursementamount != "")
			{
                row["AtbUsageTotal"] = decimal.Parse(subscriptionDentalCareResponse4.totalreimbursementamount);
			}
			else
			{
				row["AtbUsageTotal"] = 0;
            }
            row["ReceivedTime"]      = receivedTime;
            // int.Parse throws on a null or non-numeric rfrid, before the row is added.
            row["RfrId"] = int.Parse(subscriptionDentalCareResponse4.rfrid);
            row["RfrStatus"] = subscriptionDentalCareResponse4.rfrstatus;
            returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Rows.Add(row);
            // A null commentary array adds no CommentaryDetail rows.
            if (subscriptionDentalCareResponse4.commentary != null)
            {
                for (int i = 0; i < subscriptionDentalCareResponse4.commentary.Length; i++)
                {
                    row = returnDataSet.Tables["CommentaryDetail"].NewRow();
                    row["RequestID"] = System.Guid.Parse(subscriptionDentalCareResponse4.requestid);
                    row["Id"] = subscriptionDentalCareResponse4.commentary[i].id;
                    row["Code"] = subscriptionDentalCareResponse4.commentary[i].code;
                    row["Commentary"] = subscriptionDentalCareResponse4.commentary[i].commentary;
                    returnDataSet.Tables["CommentaryDetail"].Rows.Add(row);
                }
            }
        }
	}
}
