/*
 * Sends dental care contract subscription notices and file attachments to a remote web service,
 * saves contract edits to SQL Server, and turns stored response messages back into flat DataSets.
 * UpdateDentalCareContractInfo_V5 maps a received subscription onto the patient's contract row and
 * diagnosis rows. It then hands any pending changes to SaveDentalCareContract_V5, which runs the
 * per-table TandenModifier writes inside one transaction: deletions first, then the contract
 * table, then added or modified child rows. The Get...Response_V5 methods load unhandled messages
 * of one response type through TandenFetcher, binary-deserialize each stored blob, convert it with
 * GetMessageResponseType_V5 and append rows to a DataSet the method builds itself. Every
 * TandenModifier and TandenFetcher created here receives this object's LoginInfo before it is
 * used, and the web service calls share UrlEndpoint, the timeouts and the product and vendor
 * fields of this partial class.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Security.Cryptography.X509Certificates;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Web.Services.Description;
using System.Xml;
using System.Xml.Serialization;
using System.Resources;
using System.IO;
using System.Reflection;

using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Tanden;
using OPUS.DataAccess;
using OPUS.General;
using OPUS.Main;
using OPUS.DataAccess.Dental.TandenV5;
using OPUS.DataAccess.Dental.TandenV6;
using System.Web.Services.Configuration;


namespace OPUS.DataAccess.Dental
{
    using Main = OPUS.Main;
    public partial class TandenFacade : Base
    {
        /* Begin Version 5 */
        public System.Guid TandenUpdateSubscription_V5(string strUserSSN, int businessID, string organizationNo, ref DataSet ds, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // Service-level errors are collected in opusExc instead of being thrown inside the
            // try. That way the catch below, which wraps unexpected exceptions through
            // GetOpusException, does not wrap them a second time; they are thrown after the try
            // ends.
            OpusException opusExc = null;
            OPUS.DataAccess.Dental.TandenV5.ResponseType returnedMsg = null;
            TandenModifier mod = new TandenModifier();
            mod.LoginInfo = LoginInfo;

            try
            {
                // Only the first SEDentalCareContract row is ever sent. When the table is empty,
                // nothing is sent and nothing is saved, and the method returns Guid.Empty.
                if (ds.Tables["SEDentalCareContract"].Rows.Count < 1)
                {
                    return (Guid.Empty);
                }

                OPUS.DataAccess.Dental.TandenV5.SubscriptionDentalCareNotificationRequest4Type subRequest = new OPUS.DataAccess.Dental.TandenV5.SubscriptionDentalCareNotificationRequest4Type();
                OPUS.DataAccess.Dental.TandenV5.SubscriptionPayment4Type subPayment = new OPUS.DataAccess.Dental.TandenV5.SubscriptionPayment4Type();
                OPUS.DataAccess.Dental.TandenV5.ATBUsageType2 atbUsage = new OPUS.DataAccess.Dental.TandenV5.ATBUsageType2();
                // This call uses the critical timeout, whereas FileSendAttachment_V5 uses
                // WSDefaultTimeout. The client certificate is chosen per business through
                // GetTandenCertificate_V5.
                OPUS.DataAccess.Dental.TandenV5.TandenService ws = new OPUS.DataAccess.Dental.TandenV5.TandenService(UrlEndpoint, WSCriticalTimeout);
                ws.ClientCertificates.Add(GetTandenCertificate_V5(businessID));


                // The identity kind starts as social security number and is passed by ref, so
                // GetPatientIdentity_V5 can replace it. The identity string it returns goes into
                // Item, and ItemElementName tells the XML serializer which element name to write
                // for that value.
                OPUS.DataAccess.Dental.TandenV5.ItemChoiceType4 itemChType = OPUS.DataAccess.Dental.TandenV5.ItemChoiceType4.socialsecuritynumber;
                string patientSSN = "";

                DataRow updatedContractRow = null;
                updatedContractRow = ds.Tables["SEDentalCareContract"].Rows[0];

                patientSSN = GetPatientIdentity_V5((int)updatedContractRow["PatientActor_ID"], ref itemChType, country, displayedPersonalNo, euCertificate, passportNo);

                // requestid and externalid come from the contract row, and contractid is set on
                // the payment part, so the row must already hold RequestID, CliniCID,
                // SeDentalCareContractMessageID and DentalcareContractID.
                subRequest.requestid = updatedContractRow["RequestID"].ToString();
                subRequest.productname = _productname;
                subRequest.versionnumber = _productVersion;
                // Dashes and spaces are both removed from the organization number, so "12-34 56"
                // is sent as "123456". For the user id on the next lines only dashes are removed.
                subRequest.organizationnumber = organizationNo.Replace("-", "");
                subRequest.organizationnumber = subRequest.organizationnumber.Replace(" ", "");
                subRequest.clinicid = updatedContractRow["CliniCID"].ToString();   //AJTGS924
                subRequest.vendorname = _vendorname;
                subRequest.userid = strUserSSN.Replace("-", "");
                // The service expects the interface name as text, so the enum member's name is
                // sent as a string.
                subRequest.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV5.RequestTypeShsinvokedinterface.SubscriptionDentalCarev3.ToString();//AJTAFGS243
                subRequest.Item = patientSSN;
                subRequest.ItemElementName = itemChType;
                subRequest.externalid = updatedContractRow["SeDentalCareContractMessageID"].ToString();

                subPayment.contractid = updatedContractRow["DentalcareContractID"].ToString();

                subRequest.Item1 = subPayment;

                // Decimal.ToInt32 truncates toward zero. A demand of 2.9 becomes 2, and 0.5
                // becomes 0, which then counts as no ATB demand.
                Int32 atb = Decimal.ToInt32(Functions.NotDBNullDecimal(updatedContractRow["ATBDemand"]));

                // The atbusage element is attached only for a positive demand. Otherwise it stays
                // null and is left out of the request, together with its tooth counts.
                if (atb > 0)
                {
                    atbUsage.atbnumber = atb.ToString();
                    atbUsage.teethcount = updatedContractRow["TeethCount"].ToString();
                    atbUsage.untreatedteethcount = updatedContractRow["UntreatedTeethCount"].ToString();
                    subRequest.atbusage = atbUsage;
                }

                // The STB cause is sent only when both the STB amount and the cause are non-null.
                // The amount itself is not part of this request.
                if (updatedContractRow["STBAmount"] != System.DBNull.Value && updatedContractRow["STBCause"] != System.DBNull.Value)
                {
                    subRequest.stbcause = updatedContractRow["STBCause"].ToString();
                }

                // A null reply counts as an error. An ErrorResponseType reply is converted into an
                // OpusException. Any other reply type counts as success.
                returnedMsg = ws.FKTVSubscriptionDentalCarev4(subRequest);
                if (returnedMsg == null)
                {
                    opusExc = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (returnedMsg.GetType() == typeof(OPUS.DataAccess.Dental.TandenV5.ErrorResponseType))
                {
                    opusExc = GetOpusException_V5((OPUS.DataAccess.Dental.TandenV5.ErrorResponseType)returnedMsg, true);
                }
            }
            catch (Exception exc)
            {
                throw GetOpusException(exc);
            }

            if (opusExc != null)
            {
                throw opusExc;
            }
            else
            {
                // This point is reached only after the service accepted the request. The submitted
                // message is then recorded through its own connection, without a transaction. The
                // reply's requestid is parsed as a GUID and returned; a string that is not a GUID
                // throws FormatException after the database write has already happened.
                try
                {
                    // The same first row that was sent is read again here, so the IDs saved match
                    // the IDs in the request.
                    System.Data.DataRow sentContractRow = ds.Tables["SEDentalCareContract"].Rows[0];
                    SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
                    sqlConn.Open();
                    mod.SaveSubmittedDentalCareContract_V3(sentContractRow["SeDentalCareContractID"].ToString(), sentContractRow["SeDentalCareContractMessageID"].ToString(), ref sqlConn);
                    sqlConn.Close();

                    return new Guid(returnedMsg.requestid);
                }
                catch (Exception exc)
                {
                    throw exc;
                }
            }
        }


        /// <summary>
        /// Wraps the transactional overload. It opens its own connection and transaction and
        /// commits only when the overload returns normally. Any exception rolls back and is
        /// rethrown, and the connection is closed in the finally block in every case.
        /// </summary>
        public DataSet SaveDentalCareContract_V5(DataSet dsToSave)
        {
            SqlTransaction sqlTransaction = null;
            SqlConnection sqlConn = null;

            try
            {
                // The connection and the transaction are assigned inside the try, so a failing
                // Open leaves sqlTransaction null and no rollback is attempted.
                sqlConn = new SqlConnection(LoginInfo.ConnectionString);
                sqlConn.Open();
                sqlTransaction = sqlConn.BeginTransaction();

                DataSet returnDs = SaveDentalCareContract_V5(dsToSave, ref sqlTransaction, ref sqlConn);

                sqlTransaction.Commit();

                return returnDs;
            }
            catch (Exception)
            {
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
        /// Writes inside the caller's transaction and never commits or rolls back itself. The order
        /// is: deleted diagnosis rows, deleted message rows, the whole contract table, then added
        /// or modified diagnosis and message rows. Child deletions therefore reach the database
        /// before the contract table is written, and child additions after it.
        /// </summary>
        public DataSet SaveDentalCareContract_V5(DataSet dsToSave, ref SqlTransaction sqlTransaction, ref SqlConnection sqlConn)
        {
            try
            {
                TandenModifier mod = new TandenModifier();
                mod.LoginInfo = LoginInfo;
                // GetChanges returns null when no row is marked deleted, which is why every check
                // below tests for null before looking at a table.
                DataSet deletedDs = dsToSave.GetChanges(DataRowState.Deleted);
                DataSet saveChangedDs = null;

                if (deletedDs != null && deletedDs.Tables.Contains("SeDentalCareContractDiagnosis") && deletedDs.Tables["SeDentalCareContractDiagnosis"].Rows.Count > 0)
                {
                    deletedDs = mod.UpdateSeDentalCareContractDiagnosis_V3(sqlConn, sqlTransaction, deletedDs);
                }
                // SeDentalCareContractMessage tableXXXX
                if (deletedDs != null && deletedDs.Tables.Contains("SeDentalCareContractMessage") && deletedDs.Tables["SeDentalCareContractMessage"].Rows.Count > 0)
                {
                    // Deleted message rows go through the _V3 modifier. Added or modified message
                    // rows further down go through UpdateSeDentalCareContractMessage_V4.
                    deletedDs = mod.UpdateSeDentalCareContractMessage_V3(sqlConn, sqlTransaction, deletedDs);
                }
                if (dsToSave != null && dsToSave.Tables.Contains("SeDentalCareContract") && dsToSave.Tables["SeDentalCareContract"].Rows.Count > 0)
                {
                    // The modifier receives the full DataSet, including rows in every state, and
                    // its result replaces dsToSave. The added and modified child rows collected
                    // next are therefore taken from the returned set.
                    dsToSave = mod.UpdateSeDentalCareContract_V3(sqlConn, sqlTransaction, dsToSave);
                }


                // Added and Modified are combined flags, so one GetChanges call collects both new
                // and edited rows.
                saveChangedDs = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);

                if (saveChangedDs != null && saveChangedDs.Tables.Contains("SeDentalCareContractDiagnosis") && saveChangedDs.Tables["SeDentalCareContractDiagnosis"].Rows.Count > 0)
                {
                    saveChangedDs = mod.UpdateSeDentalCareContractDiagnosis_V3(sqlConn, sqlTransaction, saveChangedDs);
                    // The table the modifier returns is merged back into dsToSave, so values
                    // written by the modifier show up in the DataSet handed back to the caller.
                    dsToSave.Merge(saveChangedDs.Tables["SeDentalCareContractDiagnosis"]);
                }
                // SeDentalCareContractMessage tableXXXX
                if (saveChangedDs != null && saveChangedDs.Tables.Contains("SeDentalCareContractMessage") && saveChangedDs.Tables["SeDentalCareContractMessage"].Rows.Count > 0)
                {
                    saveChangedDs = mod.UpdateSeDentalCareContractMessage_V4(sqlConn, sqlTransaction, saveChangedDs);
                    dsToSave.Merge(saveChangedDs.Tables["SeDentalCareContractMessage"]);
                }

                // AcceptChanges marks every row as unchanged and drops the rows that were deleted,
                // so the returned set has nothing pending. This happens before the caller commits,
                // so a later rollback by the caller does not bring these row states back.
                dsToSave.AcceptChanges();
            }
            catch (Exception exc)
            {
                throw exc;
            }

            return dsToSave;
        }


        /// <summary>
        /// A null subscription is mapped to an empty contract id. Because "" is shorter than three
        /// characters, the target overload then deletes the stored contract, or discards a contract
        /// that was never saved, and adds no diagnoses.
        /// </summary>
        public DataSet UpdateDentalCareContractInfo_V5(OPUS.DataAccess.Dental.TandenV5.SubscriptionShow3Type subscription, int patientActorID, string orgNo)
        {
            if (subscription != null)
            {
                List<string> diagnosis = new List<string>();

                if (subscription.diagnosis != null)
                {
                    // The diagnosis array is copied into a list. A null array gives an empty list,
                    // so no diagnosis rows are added.
                    for (int i = 0; i < subscription.diagnosis.Length; i++)
                    {
                        diagnosis.Add(subscription.diagnosis[i]);
                    }
                }

                // Without a care provider the price is never parsed and -1 is stored instead. With
                // a care provider, decimal.Parse uses the current culture and throws
                // FormatException on text that is not a number.
                if (subscription.careproviderid == null)
                {
                    return UpdateDentalCareContractInfo_V5(patientActorID, null, subscription.contractid, orgNo, -1, subscription.startdate, subscription.enddate, diagnosis);
                }
                else
                {
                    return UpdateDentalCareContractInfo_V5(patientActorID, subscription.careproviderid, subscription.contractid, orgNo, decimal.Parse(subscription.price), subscription.startdate, subscription.enddate, diagnosis);
                }
            }
            else
            {
                return UpdateDentalCareContractInfo_V5(patientActorID, "", "", "", -1, DateTime.Today, DateTime.Today, new List<string>());
            }
        }


        /// <summary>
        /// Loads the patient's FK-created contract, or creates one if none exists, and copies each
        /// field onto it. It then adds any diagnoses not already stored, or removes the contract
        /// when the contract id is not an accepted one. It saves only when something changed and
        /// returns the contract DataSet as it stands after the save.
        /// </summary>
        public DataSet UpdateDentalCareContractInfo_V5(int patientID, string careProviderID, string contractID, string orgNo, decimal price, DateTime startDate, DateTime endDate, List<string> diagnosis)
        {
            try
            {
                DataSet dsContract = GetDentalCareContractByPatientID_V5(patientID, DentalCareContractCreationType.FK);
                DataRow contractRow = null;
                DataRow contractDiagnosisRow = null;
                DataView dvDiagnosis = null;

                // orgNo must not be null, because Replace is called on it directly. Dashes and
                // spaces are removed so the value compares equal to the stored form.
                orgNo = orgNo.Replace("-", "");
                orgNo = orgNo.Replace(" ", "");

                // Only the first stored contract row is used. A new row receives the placeholder
                // key -1 and is added to the table before the field assignments below.
                if (dsContract.Tables["SeDentalCareContract"].Rows.Count > 0)
                {
                    contractRow = dsContract.Tables["SeDentalCareContract"].Rows[0];
                }
                else
                {
                    contractRow = dsContract.Tables["SeDentalCareContract"].NewRow();
                    contractRow["SeDentalCareContractID"] = -1;
                    contractRow["PatientActor_ID"] = patientID;
                    contractRow["CreationType"] = (int)DentalCareContractCreationType.FK; 

                    // CreationType added for AJTNI9012
                    dsContract.Tables["SeDentalCareContract"].Rows.Add(contractRow);
                }

                // Each field is written only when it is null or differs from the incoming value.
                // An incoming value that matches the stored one leaves that column untouched.
                if (contractRow["Active"] == System.DBNull.Value || (bool)contractRow["Active"] == false)
                {
                    contractRow["Active"] = true;
                }
                if (contractRow["OrganizationNumber"] == System.DBNull.Value || contractRow["OrganizationNumber"].ToString() != orgNo)
                {
                    contractRow["OrganizationNumber"] = orgNo;
                }
                if (contractRow["DentalCareContractID"] == System.DBNull.Value || contractRow["DentalCareContractID"].ToString() != contractID)
                {
                    contractRow["DentalCareContractID"] = contractID;
                }
                if (contractRow["CareProviderID"] == System.DBNull.Value || contractRow["CareProviderID"].ToString() != careProviderID)
                {
                    contractRow["CareProviderID"] = careProviderID;
                }
                // The price is compared as a decimal. Contracts without a care provider carry -1
                // here, from the overload above.
                if (contractRow["ContractPrice"] == System.DBNull.Value || Functions.NotDBNullDecimal(contractRow["ContractPrice"]) != price)
                {
                    contractRow["ContractPrice"] = price;
                }
                if (contractRow["StartDate"] == System.DBNull.Value || (DateTime)contractRow["StartDate"] != startDate)
                {
                    contractRow["StartDate"] = startDate;
                }
                if (contractRow["EndDate"] == System.DBNull.Value || (DateTime)contractRow["EndDate"] != endDate)
                {
                    contractRow["EndDate"] = endDate;
                }

                //vi skriver bara ner diagnoser om det finns ett accepterat contractId
                if (contractID != "0" && contractID != "-1" && contractID.Length > 2)
                {
                    // For example, "123" qualifies, while "12", "0" and "-1" do not. Diagnoses
                    // already stored are kept even when they are missing from the received list;
                    // only new codes are added.
                    dvDiagnosis = new DataView(dsContract.Tables["SeDentalCareContractDiagnosis"]);

                    // New diagnosis rows get temporary negative keys -1, -2, -3 and so on, so they
                    // never collide with one another or with stored positive keys.
                    int tmpID = -1;
                    for (int i = 0; i < diagnosis.Count; i++)
                    {
                        // The view follows the table, so a row added for one code is found if the
                        // same code appears again later in the list. Duplicate codes in the input
                        // therefore produce only one row.
                        dvDiagnosis.RowFilter = "DiagnosisCode = " + diagnosis[i];
                        if (dvDiagnosis.Count == 0) //det finns ingen diagnos i vår tabell som matchar det vi fått (ny diagnos)
                        {
                            contractDiagnosisRow = dsContract.Tables["SeDentalCareContractDiagnosis"].NewRow();
                            contractDiagnosisRow["SeDentalCareContractDiagnosisID"] = tmpID;
                            // For a contract that has never been saved, this copies the
                            // placeholder key -1 into the child row.
                            contractDiagnosisRow["SeDentalCareContract_ID"] = contractRow["SeDentalCareContractID"];
                            contractDiagnosisRow["DiagnosisCode"] = diagnosis[i];
                            dsContract.Tables["SeDentalCareContractDiagnosis"].Rows.Add(contractDiagnosisRow);
                            tmpID--;
                        }
                    }
                }
                else
                {
                    // A contract already stored, with a key above zero, is marked for deletion. An
                    // unsaved one is discarded by RejectChanges on the whole DataSet, which
                    // removes the added row and any field edits, so HasChanges becomes false and
                    // nothing is written.
                    if (Functions.NotDBNullInt(contractRow["SeDentalCareContractID"]) > 0)
                    {
                        contractRow.Delete(); //deleta contract
                    }
                    else
                    {
                        dsContract.RejectChanges();
                    }
                }

                // The DataSet returned by the save is not used here; dsContract itself is returned
                // to the caller.
                if (dsContract.HasChanges())
                {
                    SaveDentalCareContract_V5(dsContract);
                }

                return dsContract;
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Any exception is swallowed and null is returned, so callers must check for null instead
        /// of catching an exception.
        /// </summary>
        public DataSet GetSePreDefDentalContractByBusinessID_V5(int businessID)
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
        /// The predefined contract table is written first. Its diagnosis table is written only when
        /// the contract table had rows, and it is taken from the DataSet that the first update
        /// returned.
        /// </summary>
        public DataSet UpdateSePreDefDentalContract_V5(DataSet updatedDataSet)
        {
            try
            {
                TandenModifier tandenModifier = new TandenModifier();
                tandenModifier.LoginInfo = LoginInfo;

                if (updatedDataSet.Tables.Contains("SePreDefDentalContract") && updatedDataSet.Tables["SePreDefDentalContract"].Rows.Count > 0)
                {
                    updatedDataSet = tandenModifier.UpdateSePreDefDentalContract_V3(updatedDataSet);

                    if (updatedDataSet.Tables.Contains("SePreDefDentalContractDiagnosis") && updatedDataSet.Tables["SePreDefDentalContractDiagnosis"].Rows.Count > 0)
                    {
                        updatedDataSet = tandenModifier.UpdateSePreDefDentalContractDiagnosis_V3(updatedDataSet);
                    }
                }

                return updatedDataSet;
            }
            catch (Exception exc)
            {
                throw exc;
            }
        }

        /// <summary>
        /// Metod för att skicka ett dokument som bilaga till FK
        /// </summary>
        public OPUS.DataAccess.Dental.TandenV5.ReceiptType FileSendAttachment_V5(int businessID, string clinicId, string orgNumber, string userId, string filename, string contentType, byte[] base64Content, string externalId, string transactionid, bool endflag, Guid requestId, X509Certificate2 cert)
        {
            OPUS.DataAccess.Dental.TandenV5.ReceiptType returnReceipt = null;
            // Uses the XML wrapper with the default timeout, unlike the critical timeout of the
            // subscription call. The certificate comes from the caller rather than from
            // GetTandenCertificate_V5.
            OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Tanden.TandenServiceXmlWrapper_V5 ws = new TandenServiceXmlWrapper_V5(UrlEndpoint, WSDefaultTimeout);
            try
            {
                ws.RequireMtom = true; //För att skicka attachment
                ws.ClientCertificates.Add(cert);
                OPUS.DataAccess.Dental.TandenV5.SendAttachmentRequest2Type returnTypeRequest = new OPUS.DataAccess.Dental.TandenV5.SendAttachmentRequest2Type(); //skapa ett Request-element
                OPUS.DataAccess.Dental.TandenV5.base64Binary req = new OPUS.DataAccess.Dental.TandenV5.base64Binary(); // vi byter ut objectet content i Request-classen med en base64Binary

                //Fyller i base64Binary objectet med den encodade filen
                req.contentType = contentType;
                // The bytes are placed into the content element unchanged, together with the
                // caller's content type.
                req.Value = base64Content;

                //Fyller i Request-classen med MetaData och den encodade filen
                returnTypeRequest.requestid = requestId.ToString();
                returnTypeRequest.vendorname = _vendorname;
                returnTypeRequest.versionnumber = _productVersion;
                returnTypeRequest.productname = _productname;
                returnTypeRequest.content = req;
                returnTypeRequest.filename = filename;
                returnTypeRequest.clinicid = clinicId;
                returnTypeRequest.endflag = endflag;
                returnTypeRequest.userid = userId;
                returnTypeRequest.externalid = externalId;
                // Only dashes are removed here. Spaces in the organization number are sent as
                // given, unlike in TandenUpdateSubscription_V5.
                returnTypeRequest.organizationnumber = orgNumber.Replace("-", "");
                // The transaction id is left-padded with zeros to ten characters, so "42" becomes
                // "0000000042". Longer strings are sent unchanged, and a null value throws.
                returnTypeRequest.transactionid = transactionid.PadLeft(10, '0');

                returnReceipt = ws.FKTVSendAttachmentv2(returnTypeRequest); //SKICKA ATTACHMENT TILL FK.
            }
            catch (Exception exc)
            {
                // Any failure, including one during request construction, is wrapped through
                // GetOpusException. The receipt itself is returned without checking its content.
                throw GetOpusException(exc);
            }

            return returnReceipt;
        }

        /// <summary>
        /// Runs the single correction in its own transaction. It commits only after
        /// CorrectClaimAmountResult_V3 returns; any exception rolls back and is rethrown, and the
        /// connection is closed in the finally block.
        /// </summary>
        public void CorrectClaimAmountResult_V5(Guid requestID, int patientActorID, decimal amount)
        {
            TandenModifier tanMod = new TandenModifier();
            tanMod.LoginInfo = this.LoginInfo;
            SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
            sqlConn.Open();
            SqlTransaction sqlTrans = sqlConn.BeginTransaction();

            try
            {
                tanMod.CorrectClaimAmountResult_V3(ref sqlConn, ref sqlTrans, requestID, patientActorID, amount);
                sqlTrans.Commit();
            }
            catch (Exception exc)
            {
                sqlTrans.Rollback();
                throw exc;
            }
            finally
            {
                sqlConn.Close();
            }
        }

        /// <summary>
        /// Passes the call straight through to TandenFetcher and rethrows any exception.
        /// </summary>
        public int CountInvoiceByRequestID_V5(Guid requestID)
        {
            TandenFetcher tanMod = new TandenFetcher();
            tanMod.LoginInfo = LoginInfo;

            try
            {
                return tanMod.CountInvoiceByRequestID_V3(requestID);
            }
            catch (Exception exc)
            {
                throw exc;
            }
        }

        /// <summary>
        /// Passes the call straight through to TandenFetcher for the given patient and rethrows any
        /// exception.
        /// </summary>
        public int CountUnsubmittedDentalContractMsg_V5(int patientID)
        {
            TandenFetcher tandenFetcher = new TandenFetcher();
            tandenFetcher.LoginInfo = this.LoginInfo;

            try
            {
                return tandenFetcher.CountUnsubmittedDentalContractMsg_V3(patientID);
            }
            catch (Exception exc)
            {
                throw exc;
            }
        }

        /// <summary>
        /// Passes the call straight through to TandenFetcher. The includeTreatments flag is
        /// forwarded unchanged.
        /// </summary>
        public DataSet GetClaimMessageByRequestID_V5(Guid requestID, bool includeTreatments)
        {
            TandenFetcher tandenFetcher = new TandenFetcher();
            tandenFetcher.LoginInfo = LoginInfo;

            try
            {
                return tandenFetcher.GetClaimMessageByRequestID_V3(requestID, includeTreatments);
            }
            catch (Exception exc)
            {
                throw exc;
            }
        }

        /// <summary>
        /// Delegates to the overload with Guid.Empty as requestID.
        /// </summary>
        public DataSet GetPreAssessmentClaimResponse_V5(int businessID)
        {
            return GetPreAssessmentClaimResponse_V5(businessID, Guid.Empty);
        }

        public DataSet GetPreAssessmentClaimResponse_V5(int businessID, Guid requestID)
        {
            TandenFetcher tanFetcher = new TandenFetcher();
            System.IO.MemoryStream ms = null;
            System.Runtime.Serialization.Formatters.Binary.BinaryFormatter bin = null;
            object readObj = null;
            OPUS.DataAccess.Dental.TandenV5.GetMessageResponseType getMessResp = null;
            OPUS.DataAccess.Dental.TandenV5.PreAssessmentClaimResponse3Type paClaimResp = null;
            OPUS.DataAccess.Dental.TandenV5.PreAssessmentClaimResponse4Type paClaimResp4 = null;
            tanFetcher.LoginInfo = this.LoginInfo;
            // Loads unhandled stored messages of the PreAssessment response type for this
            // business, passing the request id on to the fetcher. The table SeFKResponseMessage
            // must have an XMLMessage column holding a byte array.
            DataSet dsFromDB = tanFetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, Main.FKResoponseType.PreAssessment, requestID);
            DataSet returnDs = new DataSet();

            #region Skapa dataSet
            // The result has three tables: PreAssessmentClaimResponse, ItemResult and
            // CommentaryDetail. Each table carries RequestID so that rows can be related to their
            // response; AddPAClaimResponseRow_V5 fills them.
            returnDs.Tables.Add(new DataTable("PreAssessmentClaimResponse"));
            returnDs.Tables.Add(new DataTable("ItemResult"));

            returnDs.Tables["PreAssessmentClaimResponse"].Columns.Add("RequestID", typeof(System.Guid));
            returnDs.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimID", typeof(string));
            returnDs.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimAmount", typeof(decimal));
            returnDs.Tables["PreAssessmentClaimResponse"].Columns.Add("ClaimStatus", typeof(string));
            returnDs.Tables["PreAssessmentClaimResponse"].Columns.Add("ReceivedTime", typeof(System.DateTime));

            returnDs.Tables["ItemResult"].Columns.Add("RequestID", typeof(System.Guid));
            returnDs.Tables["ItemResult"].Columns.Add("ItemID", typeof(int));
            returnDs.Tables["ItemResult"].Columns.Add("ItemStatus", typeof(string));
            returnDs.Tables["ItemResult"].Columns.Add("ReimbursementComment", typeof(string));
            returnDs.Tables["ItemResult"].Columns.Add("Diagnosis", typeof(int));
            returnDs.Tables["ItemResult"].Columns.Add("Treatment", typeof(int));
            returnDs.Tables["ItemResult"].Columns.Add("Tooth", typeof(int));
            returnDs.Tables["ItemResult"].Columns.Add("Position", typeof(int));
            returnDs.Tables["ItemResult"].Columns.Add("ObsoleteClaimId", typeof(int));

            returnDs.Tables.Add(new DataTable("CommentaryDetail"));
            returnDs.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(System.Guid));
            returnDs.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
            returnDs.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
            returnDs.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(string));
            #endregion
            

            for (int i = 0; i < dsFromDB.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                returnDs.Tables["PreAssessmentClaimResponse"].NewRow();
                System.Xml.Serialization.XmlSerializer deserializer = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV5.GetMessageResponseType));
                bin = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                // The binder controls how the type names stored in the blob are resolved during
                // deserialization.
                bin.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                ms = new System.IO.MemoryStream((byte[])dsFromDB.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                readObj = bin.Deserialize(ms);  //Det serializerade objektet
                // The deserialized object is converted into the V5 response type by
                // GetMessageResponseType_V5.
                getMessResp = GetMessageResponseType_V5(readObj); //Converta latebound typeob

                // Only items of PreAssessmentClaimResponse3Type or PreAssessmentClaimResponse4Type
                // produce rows. Null responses, null items and any other item type are skipped
                // silently.
                if (getMessResp != null && getMessResp.Item != null && getMessResp.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV5.PreAssessmentClaimResponse3Type))
                {
                    paClaimResp = (OPUS.DataAccess.Dental.TandenV5.PreAssessmentClaimResponse3Type)getMessResp.Item;
                    AddPAClaimResponseRow_V5(ref returnDs, paClaimResp, dsFromDB.Tables["SeFKResponseMessage"].Rows[i]);
                    ms.Close();
                }
                else if (getMessResp != null && getMessResp.Item != null && getMessResp.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV5.PreAssessmentClaimResponse4Type))
                {
                    paClaimResp4 = (OPUS.DataAccess.Dental.TandenV5.PreAssessmentClaimResponse4Type)getMessResp.Item;
                    AddPAClaimResponseRow_V5(ref returnDs, paClaimResp4, dsFromDB.Tables["SeFKResponseMessage"].Rows[i]);
                    ms.Close();
                }

                // Both references are cleared so a value from one message cannot carry over into
                // the next iteration.
                paClaimResp = null;
                paClaimResp4 = null;
            }

            return returnDs;
        }

        /// <summary>
        /// Delegates to the overload with Guid.Empty as requestID.
        /// </summary>
        public DataSet GetPreAssessmentSTBResponse_V5(int businessID)
        {
            return GetPreAssessmentSTBResponse_V5(businessID, Guid.Empty);
        }

        public DataSet GetPreAssessmentSTBResponse_V5(int businessID, Guid requestID)
        {
            TandenFetcher tanFetcher = new TandenFetcher();
            tanFetcher.LoginInfo = LoginInfo;
            System.IO.MemoryStream ms = null;
            System.Runtime.Serialization.Formatters.Binary.BinaryFormatter bin = null;
            object readObj = null;
            OPUS.DataAccess.Dental.TandenV5.PreAssessmentSTBResponse3Type paClaimResp = null;
            // Loads unhandled stored messages of the PreAssessmentSTB response type for this
            // business, passing the request id on to the fetcher.
            DataSet dsFromDB = tanFetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, Main.FKResoponseType.PreAssessmentSTB, requestID);
            DataSet returnDs = new DataSet();

            #region Skapa dataSet
            // The result has two tables filled here, PreAssessmentSTBResponse and
            // CommentaryDetail, both carrying RequestID. ItemResult is created as well, and
            // AddPASTBResponseRow_V5 decides which tables receive rows.
            returnDs.Tables.Add(new DataTable("PreAssessmentSTBResponse"));
            returnDs.Tables.Add(new DataTable("ItemResult"));

            returnDs.Tables["PreAssessmentSTBResponse"].Columns.Add("RequestID", typeof(System.Guid));
            returnDs.Tables["PreAssessmentSTBResponse"].Columns.Add("ClaimID", typeof(string));
            returnDs.Tables["PreAssessmentSTBResponse"].Columns.Add("PatientSTBId", typeof(decimal));
            returnDs.Tables["PreAssessmentSTBResponse"].Columns.Add("PatientSTBStatus", typeof(string));
            returnDs.Tables["PreAssessmentSTBResponse"].Columns.Add("ValidFrom", typeof(System.DateTime));
            returnDs.Tables["PreAssessmentSTBResponse"].Columns.Add("ValidTo", typeof(System.DateTime));
            returnDs.Tables["PreAssessmentSTBResponse"].Columns.Add("ReceivedTime", typeof(System.DateTime));

            returnDs.Tables.Add(new DataTable("CommentaryDetail"));
            returnDs.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(System.Guid));
            returnDs.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
            returnDs.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
            returnDs.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(string));
            #endregion

            for (int i = 0; i < dsFromDB.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                returnDs.Tables["PreAssessmentSTBResponse"].NewRow();
                System.Xml.Serialization.XmlSerializer deserializer = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV5.GetMessageResponseType));
                bin = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                bin.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                ms = new System.IO.MemoryStream((byte[])dsFromDB.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                readObj = bin.Deserialize(ms);  //Det serializerade objektet
                // There is no type check here. Every stored message must convert to a response
                // whose item is a PreAssessmentSTBResponse3Type: another item type throws
                // InvalidCastException, and a null response throws NullReferenceException.
                paClaimResp = (OPUS.DataAccess.Dental.TandenV5.PreAssessmentSTBResponse3Type)GetMessageResponseType_V5(readObj).Item; //Converta latebound typeob
                AddPASTBResponseRow_V5(ref returnDs, paClaimResp, dsFromDB.Tables["SeFKResponseMessage"].Rows[i]);
                ms.Close();
                paClaimResp = null;
            }

            return returnDs;
        }

        /// <summary>
        /// Converts the business's unhandled Subscription messages into one
        /// SubscriptionDentalCareNotificationResponse row per message, plus CommentaryDetail rows.
        /// No request id filter is passed to the fetcher.
        /// </summary>
        public DataSet GetSubscriptionDentalCareNotificationResponse_V5(int businessID)
        {
            TandenFetcher tanFetcher = new TandenFetcher();
            tanFetcher.LoginInfo = LoginInfo;
            System.IO.MemoryStream ms = null;
            System.Runtime.Serialization.Formatters.Binary.BinaryFormatter bin = null;
            object readObj = null;
            OPUS.DataAccess.Dental.TandenV5.GetMessageResponseType getMessResp = null;
            DataSet dsFromDB = tanFetcher.GetUnhandeledMessagesByBusinessID_V3(businessID, Main.FKResoponseType.Subscription);
            DataSet returnDs = new DataSet();

            #region Skapa dataSet
            returnDs.Tables.Add(new DataTable("SubscriptionDentalCareNotificationResponse"));

            returnDs.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("RequestID", typeof(System.Guid));
            returnDs.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("ContractID", typeof(System.String));
            returnDs.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("AtbUsageTotal", typeof(System.Decimal));
            returnDs.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("ReceivedTime", typeof(System.DateTime));
            returnDs.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("RfrId", typeof(System.Int32));
            returnDs.Tables["SubscriptionDentalCareNotificationResponse"].Columns.Add("RfrStatus", typeof(System.String));
            
            returnDs.Tables.Add(new DataTable("CommentaryDetail"));
            returnDs.Tables["CommentaryDetail"].Columns.Add("RequestID", typeof(System.Guid));
            returnDs.Tables["CommentaryDetail"].Columns.Add("Id", typeof(int));
            returnDs.Tables["CommentaryDetail"].Columns.Add("Code", typeof(int));
            returnDs.Tables["CommentaryDetail"].Columns.Add("Commentary", typeof(string));
            #endregion

            for (int i = 0; i < dsFromDB.Tables["SeFKResponseMessage"].Rows.Count; i++)
            {
                XmlSerializer deserializer = new XmlSerializer(typeof(OPUS.DataAccess.Dental.TandenV5.GetMessageResponseType));
                bin = new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter();
                bin.Binder = new OPUS.BusinessLogic.Helpers.BusinessLogicSerializationBinder();
                ms = new MemoryStream((byte[])dsFromDB.Tables["SeFKResponseMessage"].Rows[i]["XMLMessage"]);
                readObj = bin.Deserialize(ms);  //Det serializerade objektet
                // The stream is closed as soon as the object is read, so every iteration releases
                // its buffer whichever branch follows.
                ms.Close();
                getMessResp = GetMessageResponseType_V5(readObj); //Converta latebound typeob

                // The converted response and its item must both be non-null here. Only
                // SubscriptionDentalCareNotificationResponse4Type items produce rows, and other
                // item types are skipped.
                if (getMessResp.Item.GetType() == typeof(OPUS.DataAccess.Dental.TandenV5.SubscriptionDentalCareNotificationResponse4Type))
                {
                    OPUS.DataAccess.Dental.TandenV5.SubscriptionDentalCareNotificationResponse4Type subDentalResp = (OPUS.DataAccess.Dental.TandenV5.SubscriptionDentalCareNotificationResponse4Type)getMessResp.Item;

                    // The received time comes from the database row, not from the message body.
                    DateTime todaysDate = (DateTime)dsFromDB.Tables["SeFKResponseMessage"].Rows[i]["ReceivedTime"];
                    AddSubscriptionDentalCareResponse4Type_V5(subDentalResp, returnDs, todaysDate);
                }
            }

            return returnDs;
        }
        /// <summary>
        /// Appends one response row and then one CommentaryDetail row per commentary entry. Every
        /// commentary row reuses the response's RequestID so it can be joined back to its parent
        /// row.
        /// </summary>
        private static void AddSubscriptionDentalCareResponse4Type_V5(OPUS.DataAccess.Dental.TandenV5.SubscriptionDentalCareNotificationResponse4Type subscriptionDentalCareResponse4, DataSet returnDataSet, DateTime receivedTime)
        {
            DataRow newRow = returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].NewRow();

            newRow["RequestID"] = new Guid(subscriptionDentalCareResponse4.requestid);
            newRow["ContractID"] = subscriptionDentalCareResponse4.contractid;

            // An empty total is stored as 0. Any other value goes through decimal.Parse in the
            // current culture, so "1250.50" becomes 1250.50, and a null total is not equal to ""
            // and makes Parse throw.
            if (subscriptionDentalCareResponse4.totalreimbursementamount != "")
            {
                newRow["AtbUsageTotal"] = decimal.Parse(subscriptionDentalCareResponse4.totalreimbursementamount);
            }
            else
            {
                newRow["AtbUsageTotal"] = 0;
            }

            newRow["ReceivedTime"] = receivedTime;
            // rfrid must hold an integer string, otherwise Int32.Parse throws. The request id
            // above must be a valid GUID string, otherwise the Guid constructor throws.
            newRow["RfrId"] = Int32.Parse(subscriptionDentalCareResponse4.rfrid);
            newRow["RfrStatus"] = subscriptionDentalCareResponse4.rfrstatus;

            returnDataSet.Tables["SubscriptionDentalCareNotificationResponse"].Rows.Add(newRow);

            // The commentary array must be non-null, because its Length is read without a check.
            // An empty array adds no commentary rows.
            for (int j = 0; j < subscriptionDentalCareResponse4.commentary.Length; j++)
            {
                newRow = returnDataSet.Tables["CommentaryDetail"].NewRow();
                newRow["RequestID"] = new Guid(subscriptionDentalCareResponse4.requestid);
                newRow["Id"] = subscriptionDentalCareResponse4.commentary[j].id;
                newRow["Code"] = subscriptionDentalCareResponse4.commentary[j].code;
                newRow["Commentary"] = subscriptionDentalCareResponse4.commentary[j].commentary;

                returnDataSet.Tables["CommentaryDetail"].Rows.Add(newRow);
            }
        }
    }
}
