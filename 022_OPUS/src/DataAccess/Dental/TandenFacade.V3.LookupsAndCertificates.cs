/*
 * Implements the dental-insurance part of a facade that hands each request to a fresh fetcher or
 * modifier object, copying this instance's LoginInfo onto it first. Read wrappers catch every
 * exception and return null, -1 or an empty DataSet, so callers must check the result. Write
 * wrappers let exceptions through. Some writes run in the caller's open SqlConnection and
 * SqlTransaction, passed by ref. Others open and commit their own transaction. SOAP faults are
 * turned into OpusException error tables or a single numeric code. Business certificates are read
 * from the database, their stored password is decrypted with Blowfish, and they are loaded as
 * X509Certificate2 to report expiry, subject details or the certificate itself.
 */
using System;
using System.DirectoryServices;
using System.Data;
using System.Xml;
using log4net;
using OPUS.Crypto;
using OPUS.General;
using System.Windows.Forms;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography;
using System.Text.RegularExpressions;
using OPUS.Main;
using System.Linq;
using System.Web.Services.Protocols;



namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Cache for UrlEndpoint. The empty string means "not fetched yet", so a fetch that itself
        /// returns "" is repeated on every read.
        /// </summary>
        private String _urlEndpoint = "";

        public TandenFacade()
        {
            // ServicePointManager is static, so this replaces the TLS validation callback for the
            // whole process on every construction. The instance created last owns the callback.
            System.Net.ServicePointManager.ServerCertificateValidationCallback = new System.Net.Security.RemoteCertificateValidationCallback(VerifyCertificate);
            _productname = "Rallavik Dental";
            _vendorname = "Rallavik Dental";
            _productVersion = "7.1.000";
        }

        /// <summary>
        /// Fetches the endpoint lazily on first read and keeps it for this instance's lifetime.
        /// LoginInfo must already be set before the first read, because it is copied onto the
        /// fetcher.
        /// </summary>
        public string UrlEndpoint
        {
            get
            {
                if (_urlEndpoint == "")
                {
                    TandenFetcher counter = new TandenFetcher();
                    counter.LoginInfo = LoginInfo;
                    _urlEndpoint = counter.GetEndPointURL();
                }
                return _urlEndpoint;
            }
        }

        /// <summary>
        /// Lazy like UrlEndpoint, with 0 as the "not loaded" marker. A stored value of "0" is
        /// therefore re-fetched on every read, and a non-numeric value makes int.Parse throw
        /// FormatException to the caller.
        /// </summary>
        public int WSDefaultTimeout
        {
            get
            {
                if (_defaultTimeout == 0)
                {
                    TandenFetcher counter = new TandenFetcher();
                    counter.LoginInfo = LoginInfo;
                    _defaultTimeout = int.Parse(counter.GetDefaultTimeout());
                }
                return _defaultTimeout;
            }
        }

        /// <summary>
        /// Same lazy pattern as WSDefaultTimeout, caching a separate value fetched with
        /// GetCriticalTimeout.
        /// </summary>
        public int WSCriticalTimeout
        {
            get
            {
                if (_criticalTimeout == 0)
                {
                    TandenFetcher counter = new TandenFetcher();
                    counter.LoginInfo = LoginInfo;
                    _criticalTimeout = int.Parse(counter.GetCriticalTimeout());
                }
                return _criticalTimeout;
            }
        }




        #region V3 av Försäkringskassan


        /// <summary>
        /// V3
        /// Returnerar ett felobjekt med de fel som skickades från Försäkringskassans web service
        /// </summary>
        /// <param name="errorResponse"></param>
        /// <returns>OPUS.General.OpusException</returns>
        public OpusException GetOpusException_V3(SoapException errorResponse, bool createErrorMessage)
        {
            // The SOAP fault message becomes the exception text and the fault itself the inner
            // exception. Rows parsed from the fault detail are added to ErrorTable below.
            OpusException exception = new OpusException(errorResponse.Message, errorResponse);
            exception.ExceptionType = OpusExceptionType.WebService;
            exception.ExceptionSubType = OpusExceptionSubType.FKTVR2008;

            // Scans the top-level Detail children only. If several children are named
            // FK.TV.ErrorResponse, the loop keeps overwriting errorNode, so the last one wins. A
            // null Detail skips the loop and yields an exception with an empty ErrorTable.
            DataRow errorRow = null;
            XmlNode errorNode = null;
            
            // Kolla om det finns en FK error Node
            for (int i = 0; errorResponse.Detail != null && i < errorResponse.Detail.ChildNodes.Count; i++)
            {
                if (errorResponse.Detail.ChildNodes[i].Name == "FK.TV.ErrorResponse")
                {
                    errorNode = errorResponse.Detail.ChildNodes[i];
                }
            }
            // Skapa feltabell med alla fel som finns i affärsmeddelandet
            if (errorNode != null)
            {
                // Each direct "error" child becomes one row. Other sibling names are ignored, so
                // three error elements give three rows in document order.
                for (int i = 0; i < errorNode.ChildNodes.Count; i++)
                {
                    if (errorNode.ChildNodes[i].Name == "error")
                    {
                        errorRow = exception.ErrorTable.NewRow();
                        // Looks for error-code, error-text and error-details in any order. A
                        // missing element, or one without a first child, leaves its column unset
                        // in the row. FirstChild.Value is only the text when the first child is a
                        // text node.
                        for (int y = 0; y < errorNode.ChildNodes[i].ChildNodes.Count; y++)
                        {
                            if (errorNode.ChildNodes[i].ChildNodes[y].Name == "error-code" && errorNode.ChildNodes[i].ChildNodes[y].FirstChild != null)
                            {
                                errorRow["ErrorCode"] = errorNode.ChildNodes[i].ChildNodes[y].FirstChild.Value;
                            }
                            if (errorNode.ChildNodes[i].ChildNodes[y].Name == "error-text" && errorNode.ChildNodes[i].ChildNodes[y].FirstChild != null)
                            {
                                errorRow["ErrorText"] = errorNode.ChildNodes[i].ChildNodes[y].FirstChild.Value;
                            }
                            if (errorNode.ChildNodes[i].ChildNodes[y].Name == "error-details" && errorNode.ChildNodes[i].ChildNodes[y].FirstChild != null)
                            {
                                errorRow["ErrorDetail"] = errorNode.ChildNodes[i].ChildNodes[y].FirstChild.Value;
                            }
                        }
                        exception.ErrorTable.Rows.Add(errorRow);
                    }
                }
            }
            return exception;
        }



        /// <summary>
        /// Uses the same search as GetOpusException_V3 but stops at the first error-code that has a
        /// first child. It returns that code as an int, or 0 when the text is null,
        /// Functions.IsInteger rejects it, or no such element exists. For example, error-code
        /// "1234" gives 1234. An "error" with no error-code is passed over and the next one is
        /// tried.
        /// </summary>
        private int GetFirstErrorMessageCode_V3(SoapException errorResponse)
        {
            XmlNode errorNode = null;
            // Kolla om det finns en FK error Node
            for (int i = 0; errorResponse.Detail != null && i < errorResponse.Detail.ChildNodes.Count; i++)
            {
                if (errorResponse.Detail.ChildNodes[i].Name == "FK.TV.ErrorResponse")
                {
                    errorNode = errorResponse.Detail.ChildNodes[i];
                }
            }

            // Skapa feltabell med alla fel som finns i affärsmeddelandet
            if (errorNode != null)
            {
                for (int i = 0; i < errorNode.ChildNodes.Count; i++)
                {
                    if (errorNode.ChildNodes[i].Name == "error")
                    {
                        for (int y = 0; y < errorNode.ChildNodes[i].ChildNodes.Count; y++)
                        {
                            if (errorNode.ChildNodes[i].ChildNodes[y].Name == "error-code" && errorNode.ChildNodes[i].ChildNodes[y].FirstChild != null)
                            {
                                if (errorNode.ChildNodes[i].ChildNodes[y].FirstChild.Value == null)
                                {
                                    // A null value here would come from a first child that is an
                                    // element rather than text. That case is reported as code 0,
                                    // the same as "no code".
                                    return 0;
                                }
                                else if (OPUS.General.Functions.IsInteger(errorNode.ChildNodes[i].ChildNodes[y].FirstChild.Value))
                                {
                                    return int.Parse(errorNode.ChildNodes[i].ChildNodes[y].FirstChild.Value);
                                }
                                else
                                {
                                    return 0;
                                }
                            }
                        }
                    }
                }
            }
            return 0;
        }






        /// <summary>
        /// Returnerar ett svarsmeddelande från Försäkringskassan baserat på ID
        /// </summary>
        /// <param name="messageID"></param>
        /// <returns>DataSet</returns>
        public virtual DataSet GetSeFKResponseMessageByID_V3(int messageID)
        {
            // Fetcher failures are swallowed and returned as null, so a caller cannot tell "not
            // found" from "query failed" unless the fetcher itself distinguishes them.
            try
            {
                TandenFetcher counter = new TandenFetcher();
                counter.LoginInfo = LoginInfo;
                return counter.GetSeFKResponseMessageByID_V3(messageID);
            }
            catch (System.Exception)
            {
                return null;
            }
        }











        /// <summary>
        /// Return the FKATBInfo for a patient
        /// </summary>
        /// <param name="actorID"></param>
        /// <returns>DataSet</returns>
        public virtual DataSet GetSeFKATBByActorID_V3(int actorID)
        {
            // Same pattern: a new fetcher per call, the caller's LoginInfo copied on, and any
            // exception turned into null.
            try
            {
                TandenFetcher counter = new TandenFetcher();
                counter.LoginInfo = LoginInfo;
                return counter.GetSeFKATBByActorID_V3(actorID);
            }
            catch (System.Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Return the DataSet with SeFKPatient appended
        /// </summary>
        /// <param name="ds"></param>
        /// <param name="PatientTableName"></param>
        /// <param name="patientPK"></param>
        /// <returns>DataSet</returns>
        public virtual DataSet GetSeFKPatientByActors_V3(DataSet ds, String PatientTableName, string patientPK)
        {
            // Passes the caller's DataSet through to the fetcher. The result may be the same
            // DataSet extended with patient data, or null if anything threw.
            try
            {
                TandenFetcher counter = new TandenFetcher();
                counter.LoginInfo = LoginInfo;
                return counter.GetSeFKPatientByActors_V3(ds, PatientTableName, patientPK);
            }
            catch (System.Exception)
            {
                return null;
            }
        }



        /// <summary>
        /// Returnerar ett dataset med TVR-information för ett ersättningsanspråk
        /// baserat på seClaimMessageID
        /// </summary>
        /// <param name="seClaimMessageID"></param>
        /// <returns>Dataset</returns>
        public virtual DataSet CheckTVRRecord_V3(int seClaimMessageID)
        {
            // Returns null on any exception, as the other V3 readers do.
            try
            {
                TandenFetcher counter = new TandenFetcher();
                counter.LoginInfo = LoginInfo;
                return counter.CheckTVRRecord_V3(seClaimMessageID);
            }
            catch (System.Exception)
            {
                return null;
            }
        }



        #region DentalCareContract

        /// <summary>
        /// Return list of seDentalCareContractMessageID based on ID
        /// </summary>
        /// <param name="ID">  ID of the seDentalCareContractsMessageID  </param>
        /// <returns>List </returns>
        public virtual DataSet GetSeDentalCareContractByID_V3(int ID)
        {
            // Returns null on any exception.
            try
            {
                TandenFetcher counter = new TandenFetcher();
                counter.LoginInfo = LoginInfo;
                return counter.GetSeDentalCareContractByID_V3(ID);
            }
            catch (System.Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Return list of seDentalCareContractMessageID based on BusinessActorID that is not active - the table contain all information that is required for a contract
        /// </summary>
        /// <param name="businessID">  Actor ID of the business </param>
        /// <returns>seDentalCareContractMessageID</returns>
        public virtual DataSet GetSeDentalCareContractByBusiness_V3(int businessID)
        {
            // Returns null on any exception.
            try
            {
                TandenFetcher counter = new TandenFetcher();
                counter.LoginInfo = LoginInfo;
                return counter.GetSeDentalCareContractByBusiness_V3(businessID);
            }
            catch (System.Exception)
            {
                return null;
            }
        }


        /// <summary>
        /// seDentalCareContractMessageID based on BusinessActorID that is not active - the table contain all information that is required for a contract
        /// </summary>
        /// <param name="businessID">  Actor ID of the business </param>
        /// /// <param name="clinicID">  ClinicID for the contract to compare with </param>
        /// <returns>seDentalCareContractMessageID</returns>
        public virtual DataSet CheckUniqueBusinessClinicID_V3(string clinicID, int businessID)
        {
            // Passes the clinic ID and business ID to the fetcher. Returns null on failure, so a
            // null result says nothing about whether the clinic ID is unique.
            try
            {
                TandenFetcher counter = new TandenFetcher();
                counter.LoginInfo = LoginInfo;
                return counter.CheckUniqueBusinessClinicID_V3(clinicID, businessID);
            }
            catch (System.Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// return a table of contractInfo based on ID
        /// </summary>
        /// <param name="ID">  ID of the seDentalCareContractsMessageID  </param>
        /// <returns>DataSet</returns>
        public DataSet GetDentalConractInfoByID_V3(int fkActorID, List<String> ID)
        {
            // The ID strings go to the fetcher unchanged, and any exception gives null.
            try
            {
                TandenFetcher counter = new TandenFetcher();
                counter.LoginInfo = LoginInfo;
                return counter.GetDentalConractInfoByID_V3(fkActorID, ID);
            }
            catch (System.Exception)
            {
                return null;
            }
        }
        #endregion

        #region invoices
        /// <summary>
        /// return a table of claim invoice info based on seclaimID
        /// </summary>
        /// <param name="claims">seclaimID  </param>
        /// <returns>DataSet</returns>
        public DataSet GetClaimInvoiceInfoByID_V3(int fkActorID, List<String> claims)
        {
            // The claim ID strings are passed through unchanged, and any exception gives null.
            try
            {
                TandenFetcher counter = new TandenFetcher();
                counter.LoginInfo = LoginInfo;
                return counter.GetClaimInvoiceInfoByID_V3(fkActorID, claims);
            }
            catch (System.Exception)
            {
                return null;
            }
        }

        /// <summary>
        /// Return the invoice ID for a specific SeFKResponseMessage
        /// </summary>
        /// <param name="SeFKResponseMessageID"> SeFKResponseMessage ID</param>
        /// <returns>Invoice ID, -1 on failure</returns>
        public int GetFaktIDByFKResponseMessageID_V3(int SeFKResponseMessageID)
        {
            // -1 is the failure value here, in place of null, because the return type is int.
            try
            {
                TandenFetcher counter = new TandenFetcher();
                counter.LoginInfo = LoginInfo;
                return counter.GetFaktIDByFKResponseMessageID_V3(SeFKResponseMessageID);
            }
            catch (System.Exception)
            {
                return -1;
            }
        }

        #endregion


        /// <summary>
        /// Unlike the other readers, failure yields an empty DataSet rather than null. Callers can
        /// index Tables without a null check, but they see zero tables.
        /// </summary>
        public DataSet GetDentalCareContractBypatientID_V3(int patientID, DentalCareContractCreationType type)
        {
            try
            {
                TandenFetcher counter = new TandenFetcher();
                counter.LoginInfo = LoginInfo;
                return counter.GetSeDentalCareContractByPatientID_V3(patientID, type);
            }
            catch (System.Exception)
            {
                return new DataSet();
            }
        }

        // DentalcareContract


        #region Certifikat
        public DataSet GetCertificateList_V3()
        {
            // The bare catch also swallows non-CLS exceptions, and the method returns null.
            try
            {
                CertificateFetcher fetcher = new CertificateFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.GetCertificateList();
            }
            catch
            {
                return null;
            }
        }
        #endregion

        /// <summary>
        /// Function that check the mandatory data
        /// Determine if all the data is correct input and can be sent send to HPU 
        /// </summary>
        /// <param name="orgNr">orgNr - one parameter that sent to HPU</param>
        /// <param name="userID">userID - one parameter that sent to HPU</param>
        /// <param name="clinicID">clinicID - one parameter that sent to HPU</param>
        /// <param name="dentistID">dentistID - one parameter that sent to HPU</param>
        private bool VerifyData_V3(string orgNr, string userID, string clinicID, string dentistID)
        {
            // Checks run in order, and the first blank value throws an OpusException carrying this
            // prefix plus a specific reason. A true result is only ever returned when all four
            // values are non-blank. A null argument throws NullReferenceException from Trim
            // instead.
            string message = "Ett fel har inträffat som gör att ingen information kan skickas till Försäkringskassan!\n";

            if (orgNr.Trim() == "")
            {
                throw new OpusException(message + "(Organisationsnummer måste anges i företagets registerkort)", OpusExceptionType.Tanden);
            }
            if (userID.Trim() == "")
            {
                throw new OpusException(message + "(Opusanvändare saknar personnummer)", OpusExceptionType.Tanden);
            }
            if (clinicID.Trim() == "")
            {
                throw new OpusException(message + "(Klinik ID måste anges för aktiv klinik)", OpusExceptionType.Tanden);
            }
            if (dentistID.Trim() == "")
            {
                throw new OpusException(message + "(Personnummer för aktiv behandlare måste anges)", OpusExceptionType.Tanden);
            }

            return true;
        }




        /// <summary>
        /// Attaches the treatment to the patient's unsent statistical visit for the day, as looked
        /// up by the fetcher. The nullable ID is passed on as is, so a missing visit reaches
        /// CreateSeStatisticalVisitTreatment as null.
        /// </summary>
        public void CreateStatisticalVisitTreatment(int patientID, int record_ID, string diagnosisCode, string treatmentCode, string tooth, string position)
        {
            StatisticalFetcher statFetcher = new StatisticalFetcher();
            int? statVisitID = statFetcher.GetUnSendStatisticalVisitByPatientAndDay(patientID);
            StatisticalModifier statModifier = new StatisticalModifier();
            statModifier.CreateSeStatisticalVisitTreatment(record_ID, statVisitID, diagnosisCode, treatmentCode, tooth, position);
        }

        /// <summary>
        /// Uppdaterar status på seFkPatientActor
        /// </summary>
        /// <param name="patientID"></param>
        /// <param name="recordMessageStartTreatment"></param>
        /// <param name="recordMessageHighCost"></param>
        public void UpdateSeFkPatientActorRecordMessage(int patientID, OPUS.Main.RecordMessageType recordMessageStartTreatment, OPUS.Main.RecordMessageType recordMessageHighCost)
        {
            // A thin pass-through that gets a new modifier carrying this instance's LoginInfo.
            // Exceptions propagate to the caller.
            TandenModifier counter = new TandenModifier();
            counter.LoginInfo = LoginInfo;
            counter.UpdateSeFkPatientActorRecordMessage(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }
        /// <summary>
        /// Updaterar seClaimMessageTabellens active column.
        /// </summary>
        /// <param name="seClaimMessageID"></param>
        /// <param name="active"></param>
        public void UpdateSeClaimMessageActive(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
        {
            // Runs inside the caller's connection and transaction. Committing, rolling back and
            // closing stay the caller's job.
            TandenModifier counter = new TandenModifier();
            counter.LoginInfo = LoginInfo;
            counter.UpdateSeClaimMessageActive(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }

        public void UpdateSeClaimMessageTreated(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            // Also joins the caller's transaction and leaves commit and rollback to the caller.
            TandenModifier counter = new TandenModifier();
            counter.LoginInfo = LoginInfo;
            counter.UpdateSeClaimMessageTreated(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// Update so all DentalCarecontracts get's updated
        /// </summary>
        /// <param name="sqlConn">sqlConn</param>
        /// <param name="sqlTransaction">sqlTransaction</param>
        /// <param name="idToUpdate">idToUpdate</param>
        public void UpdateSeContractMessageTreated(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate)
        {
            // Passes the list of IDs to the modifier inside the caller's transaction. Nothing is
            // committed here.
            TandenModifier counter = new TandenModifier();
            counter.LoginInfo = LoginInfo;
            counter.UpdateSeContractMessageTreated(ref sqlConn, ref sqlTransaction, idToUpdate);
        }

        /// <summary>
        /// Update SeClaimMessage and SeClaimMessageSpecification
        /// </summary>
        /// <param name="updatedDataSet"></param>
        public void UpdateSeClaimMessage(DataSet updatedDataSet, Boolean resetTreatments)
        {
            // Unlike the ref-connection methods, no transaction is supplied here, so the modifier
            // manages its own database work. resetTreatments is forwarded unchanged.
            TandenModifier modifier = new TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.SaveSEClaimMessage(updatedDataSet, resetTreatments);
        }

        /// <summary>
        /// Delete PaymentSpecification
        /// </summary>
        /// <param name="SeFkResponseMessageID"></param>
        public bool DeletePaymentSpecificationByID(int SeFkResponseMessageID)
        {
            // Returns the modifier's success flag directly. Exceptions are not caught.
            return new TandenModifier() { LoginInfo = LoginInfo }.DeletePaymentSpecificationByID(SeFkResponseMessageID);
        }

        /// <summary>
        /// Delete DentalcontractmessageByID
        /// </summary>
        /// <param name="SeDentalCareContractMessageID"></param>
        public bool DeleteDentalContractMesssageByID(int SeDentalCareContractMessageID)
        {
            // Returns the modifier's success flag, and exceptions propagate.
            return new TandenModifier() { LoginInfo = LoginInfo }.DeleteDentalContractMesssageByID(SeDentalCareContractMessageID);
        }

        /// <summary>
        /// Sets the Patient Care to 100 on alla registrations with a certain journalID
        /// RALLAVIK-127
        /// </summary>
        /// <param name="ID"></param>
        public bool SetPatient100ByJournalID(List<int> ID)
        {
            // Forwards the whole list of IDs in one call and returns the modifier's result.
            return new TandenModifier()
            {
                LoginInfo = LoginInfo
            }.
                      SetPatient100ByJournalID(ID);
        }

        /// <summary>
        /// Check if a selected claim has a pending FK invoice that contains this claim, if not can change claim container
        /// </summary>
        public bool UpdateClaimIDBySeClaimMessageID(int SeClaimMessageID, string newClaimID)
        {
            // The modifier decides whether the claim ID may be changed and reports that through
            // the returned bool.
            return new TandenModifier() { LoginInfo = LoginInfo }.UpdateClaimIDBySeClaimMessageID(SeClaimMessageID, newClaimID);
        }

              /// <summary>
        /// If claim has pending corrections then update claims claimID  (Patlängd)
        /// </summary>
        public bool SetSeClaimMessageCorrection3(int SeClaimMessageID, string newClaimID)
        {
            // Returns the modifier's result, and exceptions are not caught.
            return new TandenModifier() { LoginInfo = LoginInfo }.SetSeClaimMessageCorrection3(SeClaimMessageID, newClaimID);  
        }


        public virtual void SaveHandledFKResponseMessages(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            // Runs in the caller's transaction. The request GUIDs identify which response messages
            // are recorded as handled.
            TandenModifier counter = new TandenModifier();
            counter.LoginInfo = LoginInfo;
            counter.SaveHandledFKResponseMessages(ref sqlConn, ref sqlTransaction, requestID);
        }

        /// <summary>
        /// Set SeDentalCareContracts to be treated
        /// </summary>
        /// <param name="toDate"></param>
        /// <param name="clinicID"></param>
        public virtual void SetDentalCareContractTreated(DateTime toDate, string clinicID)
        {
            // Delegates directly to the modifier. toDate and clinicID select the contracts, and no
            // transaction is passed in.
            TandenModifier counter = new TandenModifier();
            counter.LoginInfo = LoginInfo;
            counter.SetDentalCareContractTreated(toDate, clinicID);
        }

        public void CreateSeTVR2008StartTreatmentRecord(int employeeLicenseID, int businessLicenseID, int customerID,
            int userID, DateTime dtmStartTreatmentDate, string recordText, int codeX)
        {
            RecordModifier modifier = new RecordModifier();
            modifier.LoginInfo = LoginInfo;
            // The connection is closed once the try ends, after commit, rollback or a throw.
            SqlConnection conn = new SqlConnection(LoginInfo.ConnectionString);
            conn.Open();
            // The transaction is started here and owned by this method. The modifier receives it
            // by ref and must not commit or close it.
            SqlTransaction tran = conn.BeginTransaction();
            try
            {
                // A non-zero result from the modifier counts as success and commits. Zero rolls
                // back silently, so the caller gets no signal that nothing was stored.
                if (modifier.CreateSeTVR2008StartTreatmentRecord(ref conn, ref tran,
                    employeeLicenseID, businessLicenseID, customerID,
                    userID, dtmStartTreatmentDate, recordText, codeX) != 0)
                {
                    tran.Commit();
                }
                else
                {
                    tran.Rollback();
                }
            }
            catch (Exception ex)
            {
                // Rolls back before the exception leaves the method, so no partial record stays in
                // the database.
                tran.Rollback();
                throw ex;
            }
            finally
            {
                conn.Close();
            }
        }

        /// <summary>
        /// Same transaction pattern as CreateSeTVR2008StartTreatmentRecord. It opens its own
        /// connection, commits when the modifier returns non-zero, rolls back on zero or on an
        /// exception, and always closes in finally.
        /// </summary>
        public void CreateSeTVR2008HighCostRecord(int employeeLicenseID, int businessLicenseID, int customerID,
            int userID, DateTime dtmCreateDate, DateTime dtmReferenceDate, string recordText, string state, decimal amount, int codeX)
        {
            RecordModifier modifier = new RecordModifier();
            modifier.LoginInfo = LoginInfo;
            // This connection belongs to this method and is closed in finally after commit,
            // rollback or a throw.
            SqlConnection conn = new SqlConnection(LoginInfo.ConnectionString);
            conn.Open();
            SqlTransaction tran = conn.BeginTransaction();
            try
            {
                if (modifier.CreateSeTVR2008HighCostRecord(ref conn, ref tran,
                    employeeLicenseID, businessLicenseID, customerID,
                    userID, dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX) != 0)
                {
                    tran.Commit();
                }
                else
                {
                    tran.Rollback();
                }
            }
            catch (Exception ex)
            {
                tran.Rollback();
                throw ex;
            }
            finally
            {
                conn.Close();
            }
        }




        /// <summary>
        /// Validates the server certificate.
        /// Will be called automatically from the .NET framework before server certificate
        /// will be accepted.
        /// </summary>
        /// <param name="sender">An object that contains state information for this validation.</param>
        /// <param name="certificate">The certificate used to authenticate the remote party.</param>
        /// <param name="chain">The chain of certificate authorities associated with the
        /// remote certificate.</param>
        /// <param name="sslPolicyErrors">One or more errors associated with the remote certificate.</param>
        /// <returns>true or false</returns>
        private bool VerifyCertificate(object sender, X509Certificate certificate, X509Chain chain, System.Net.Security.SslPolicyErrors sslPolicyErrors)
        {
            // Accepts a server certificate only when the platform reported no policy errors.
            // Because the callback is registered process-wide, this rule applies to every HTTPS
            // call in the process once any instance exists.
            return sslPolicyErrors == System.Net.Security.SslPolicyErrors.None;
        }
        #endregion

        #region V3
        /// <summary>
        /// läser företagets popcertifikat
        /// </summary>
        /// <param name="businessActorID"></param>
        /// <returns>DataSet</returns>
        /// 
        private DataSet GetCertificate(int businessActorID)
        {
            // Any fetch error becomes null. Callers that index ds.Tables without a null check then
            // fail with NullReferenceException.
            try
            {
                CertificateFetcher fetcher = new CertificateFetcher();
                fetcher.LoginInfo = LoginInfo;
                return fetcher.GetCertificateByBusinessActorID(businessActorID);
            }
            catch
            {
                return null;
            }
        }
        /// <summary>
        /// returnerar true om fetch lyckas
        /// läs certifikatet till certExpireDate samt eller orgnumret från certifikatet (i prod) till certificateInfo
        /// </summary>
        /// <param name="businessActorID"></param>
        /// <param name="oganizationNo"></param>
        /// <param name="certExpireDate"></param>
        /// <param name="certificateInfo"></param>
        /// <returns>True/false</returns>
        /// 
        public bool GetCertificateInfo(int businessActorID, string oganizationNo, ref string certExpireDate, ref string certificateInfo)
        {

            // Key used by Blowfish.Decrypt to recover the certificate password stored in the
            // PasswordKey column.
            const string DBOPUS_PASSWORD = "BLOWFISH_KEY_PLACEHOLDER"; //Extern Password for Blowfish Algorithm   
            DataSet ds = GetCertificate(businessActorID);
            string password = "";
            byte[] cert = null;
            // GetCertificate returns null on any fetch error, so in that case this line throws
            // NullReferenceException rather than the OpusException below.
            if (ds.Tables["Certificate"].Rows.Count != 0)
            {
                // Only the first row is used, even if the business has several certificate rows.
                DataRow row = ds.Tables["Certificate"].Rows[0];
                if (row["Certificate"] != DBNull.Value)
                {
                    cert = (byte[])row["Certificate"];
                }

                if (row["PasswordKey"] != DBNull.Value)
                {
                    byte[] encrpass = (byte[])row["PasswordKey"];
                    // The stored bytes are turned into a string with Encoding.Default, the
                    // system's ANSI code page, before decryption. Reading the column on a machine
                    // with a different code page can produce a different string.
                    string enc_pass = System.Text.Encoding.Default.GetString(encrpass);
                    password = Blowfish.Decrypt(DBOPUS_PASSWORD, enc_pass);
                }


            }
            else
            {
                throw new OpusException("Certifikat saknas. Lägg in ett certifikat på det aktiva företagets registerkort.", OpusExceptionType.Certificate, OpusExceptionSubType.DataNotFound);
            }


            // Both the certificate bytes and a non-empty decrypted password are required. Either
            // one missing falls through to the "invalid" exception below. A wrong password makes
            // the X509Certificate2 constructor throw, and that exception propagates.
            if (cert != null && password.Length != 0)
            {
                // MachineKeySet stores the private key in the machine key store rather than the
                // current user's profile.
                X509Certificate2 cert2 = new X509Certificate2(cert, password, X509KeyStorageFlags.MachineKeySet);
                certExpireDate = cert2.GetExpirationDateString();
                certificateInfo = cert2.Subject; // Returnerar orgnummer
                // Reformats the subject for display, one attribute per line. For example, "CN=A,
                // O=B" becomes "CN=A\n O=B", then "CN = A\n O = B". The space after each comma
                // stays at the start of the next line.
                certificateInfo = certificateInfo.Replace(",", "\n");
                certificateInfo = certificateInfo.Replace("=", " = ");
                return true;
            }
            throw new OpusException("Certifikatet är ogiltigt. Kontrollera lösenordsnyckeln i firmakortet", OpusExceptionType.Certificate);
        }

        public int GetCertificateRemainingDays(int businessID)
        {
            const string DBOPUS_PASSWORD = "BLOWFISH_KEY_PLACEHOLDER"; //Extern Password for Blowfish Algorithm   
            // Unlike GetCertificateInfo, this call sits before the try, but ds is only
            // dereferenced inside it. A null DataSet therefore yields -1 instead of an exception.
            DataSet ds = GetCertificate(businessID);
            string password = "";
            byte[] cert = null;
            try
            {
                if (ds.Tables["Certificate"].Rows.Count != 0)
                {
                    DataRow row = ds.Tables["Certificate"].Rows[0];
                    if (row["Certificate"] != DBNull.Value)
                    {
                        cert = (byte[])row["Certificate"];
                    }

                    if (row["PasswordKey"] != DBNull.Value)
                    {
                        byte[] encrpass = (byte[])row["PasswordKey"];
                        string enc_pass = System.Text.Encoding.Default.GetString(encrpass);
                        password = Blowfish.Decrypt(DBOPUS_PASSWORD, enc_pass);
                    }


                }
                else
                {
                    // -1 covers every failure: no certificate row, missing bytes or password, or
                    // any exception while decrypting or loading.
                    return -1;
                }
                DateTime expireDate;
                if (cert != null && password.Length != 0)
                {
                    X509Certificate2 cert2 = new X509Certificate2(cert, password, X509KeyStorageFlags.MachineKeySet);
                    // GetExpirationDateString formats in local time with the current culture, and
                    // DateTime.Parse reads it back with the same culture.
                    expireDate = DateTime.Parse(cert2.GetExpirationDateString());
                     if (expireDate < System.DateTime.Now)
                    {
                        // An expired certificate reports 0 rather than a negative count.
                        return 0;

                    }
                    else
                    {
                        // Days truncates toward zero. A certificate expiring 10 days and 23 hours
                        // from now gives 10, and one expiring within the next 24 hours also gives
                        // 0.
                        return (expireDate - System.DateTime.Now).Days;
                    }
                }
                return -1;
            }
            catch (Exception)
            {
                return -1;
            }


        }


        /// <summary>
        /// Returns the loaded certificate or throws. No null or sentinel value is used, unlike
        /// GetCertificateRemainingDays.
        /// </summary>
        private X509Certificate2 GetTandenCertificate(int businessActorID)
        {
            const string DBOPUS_PASSWORD = "BLOWFISH_KEY_PLACEHOLDER"; //Extern Password for Blowfish Algorithm   
            DataSet ds = GetCertificate(businessActorID);
            string password = "";
            byte[] cert = null;
            if (ds.Tables["Certificate"].Rows.Count != 0)
            {
                DataRow row = ds.Tables["Certificate"].Rows[0];
                // Rejects a certificate row whose DatabaseCreationDate differs from
                // sysDbCreationDate, so a certificate is only accepted in the database it was
                // stored in. A DBNull in either column makes the cast throw InvalidCastException.
                if (((DateTime)row["DatabaseCreationDate"]) != ((DateTime)row["sysDbCreationDate"]))
                {
                    throw new OpusException("Certificatet är ogiltigt!\n(certifikatet är inte skapat i denna databas)", OpusExceptionType.Certificate);
                }

                if (row["Certificate"] != DBNull.Value)
                {
                    cert = (byte[])row["Certificate"];
                }

                if (row["PasswordKey"] != DBNull.Value)
                {
                    // Same decode as in GetCertificateInfo: the bytes pass through
                    // Encoding.Default and are then decrypted with the constant key.
                    byte[] encrpass = (byte[])row["PasswordKey"];
                    string enc_pass = System.Text.Encoding.Default.GetString(encrpass);
                    password = Blowfish.Decrypt(DBOPUS_PASSWORD, enc_pass);
                }


            }
            else
            {
                throw new OpusException("Certifikat saknas. Lägg in ett certifikat på det aktiva företagets registerkort.", OpusExceptionType.Certificate, OpusExceptionSubType.DataNotFound);
            }


            if (cert != null && password.Length != 0)
            {
                // The returned certificate keeps its private key in the machine key store because
                // of MachineKeySet. Failures from a wrong password surface as exceptions from this
                // constructor.
                return new X509Certificate2(cert, password, X509KeyStorageFlags.MachineKeySet);
            }
            throw new OpusException("Certifikatet är ogiltigt. Kontrollera lösenordsnyckeln i firmakortet", OpusExceptionType.Certificate);
        }


        #endregion

    }
}
