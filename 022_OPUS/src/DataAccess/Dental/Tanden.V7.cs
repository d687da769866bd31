using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Data;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using System.Text.RegularExpressions;
using System.Security.Cryptography.X509Certificates;
using System.Net;
using System.Web.Services.Protocols;
using OPUS.Data.Dental;
using DSSeTVR2008 = OPUS.BusinessLogic.Migrated.OPUS.Data.Dental.DSSeTVR2008;
using OPUS.Main;
using OPUS.General;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.TandenV7;
using OPUS.Data;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        private string _productname;
        private string _vendorname;
        private string _productVersion;
        private int _defaultTimeout;
        private int _criticalTimeout;

        #region **** UpdateSePatientActor ****
        public void UpdateSeFkPatientActorRecordMessage_V7(int patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost)
        {
            // Thin wrapper forwarding to the modifier's V3 implementation, with the facade's login
            // info.
            new TandenModifier { LoginInfo = LoginInfo }.UpdateSeFkPatientActorRecordMessage_V3(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }
        #endregion

        #region **** UpdateSeFkResponseMessage ****
        public void UpdateSeClaimMessageActive_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
        {
            // The connection and transaction belong to the caller, who must commit or roll back.
            // This method only enlists in them.
            new TandenModifier { LoginInfo = LoginInfo }.UpdateSeClaimMessageActive_V3(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }
        #endregion

        #region **** UpdateSeClaimMessageTreated ****
        public void UpdateSeClaimMessageTreated_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            new TandenModifier { LoginInfo = LoginInfo }.UpdateSeClaimMessageTreated_V3(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }
        #endregion

        #region **** UpdateSeContractMessageTreated ****
        public void UpdateSeContractMessageTreated_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate)
        {
            new TandenModifier { LoginInfo = LoginInfo }.UpdateSeContractMessageTreated_V3(ref sqlConn, ref sqlTransaction, idToUpdate);
        }
        #endregion

        #region **** UpdateSeClaimMessage ****
        public void UpdateSeClaimMessage_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments)
        {
            // Unlike the neighbouring wrappers, this forwards to the V7 save; resetTreatments is
            // passed through unchanged.
            new TandenModifier { LoginInfo = LoginInfo }.SaveSEClaimMessage_V7(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
        }
        #endregion

        #region **** UpdateSeFkPatientActor ****
        public void UpdateSeDentalcareContractMessage_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            new TandenModifier { LoginInfo = LoginInfo }.SaveSeDentalcareContractMessage_V3(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }
        #endregion

        #region **** UpdateSeClaimMessageCorrection ****
        public void UpdateSeClaimMessageCorrection_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, short correctionType, bool setTreated)
        {
            new TandenModifier { LoginInfo = LoginInfo }.UpdateSeClaimMessageCorrection_V3(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
        }
        #endregion

        #region **** DeletePaymentSpecificationByID ****
        public bool DeletePaymentSpecificationByID_V7(int SeFkResponseMessageID)
        {
            return new TandenModifier { LoginInfo = LoginInfo }.DeletePaymentSpecificationByID_V3(SeFkResponseMessageID);
        }
        #endregion

        #region **** DeleteDentalContractMesssageByID ****
        public bool DeleteDentalContractMesssageByID_V7(int SeDentalCareContractMessageID)
        {
            return new TandenModifier { LoginInfo = LoginInfo }.DeleteDentalContractMesssageByID_V3(SeDentalCareContractMessageID);
        }
        #endregion

        #region **** SetPatient100 ****
        public bool SetPatient100ByJournalID_V7(List<int> ID)
        {
            return new TandenModifier { LoginInfo = LoginInfo }.SetPatient100ByJournalID_V3(ID);
        }
        #endregion

        #region **** UpdateClaimIDBySeClaimMessageID ****
        public bool UpdateClaimIDBySeClaimMessageID_V7(int SeClaimMessageID, string newClaimID)
        {
            return new TandenModifier { LoginInfo = LoginInfo }.UpdateClaimIDBySeClaimMessageID_V3(SeClaimMessageID, newClaimID);
        }
        #endregion

        #region **** SaveHandledFKResponseMessages ****
        public void SaveHandledFKResponseMessages_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            new TandenModifier { LoginInfo = LoginInfo }.SaveHandledFKResponseMessages_V3(ref sqlConn, ref sqlTransaction, requestID);
        }
        #endregion

        #region **** CreateSeTVR2008StartTreatmentRecord ****
        /// <summary>
        /// Runs in its own connection and transaction. It commits only when the modifier returns a
        /// nonzero value; zero rolls back without an exception, so the caller gets no signal that
        /// nothing was saved.
        /// </summary>
        public void CreateSeTVR2008StartTreatmentRecord_V7(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmStartTreatmentDate, string recordText, int codeX)
        {
            SqlTransaction sqlTransaction;
            SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
            sqlConn.Open();
            sqlTransaction = sqlConn.BeginTransaction();

            try
            {
                if (new RecordModifier { LoginInfo = LoginInfo }.CreateSeTVR2008StartTreatmentRecord(ref sqlConn, ref sqlTransaction, employeeLicenseID, businessLicenseID, customerID, userID, dtmStartTreatmentDate, recordText, codeX) != 0)
                {
                    sqlTransaction.Commit();
                }
                else
                {
                    sqlTransaction.Rollback();
                }
            }
            catch (Exception ex)
            {
                // Rollback runs before rethrowing so no partial record remains.
                sqlTransaction.Rollback();
                throw ex;
            }
        }
        #endregion

        #region **** CreateSeTVR2008HighCostRecord ****
        /// <summary>
        /// Same commit rule as the start-treatment record: nonzero commits, zero rolls back
        /// silently, and exceptions roll back and are rethrown.
        /// </summary>
        public void CreateSeTVR2008HighCostRecord_V7(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmCreateDate, DateTime dtmReferenceDate, string recordText, string state, decimal amount, int codeX)
        {
            SqlTransaction sqlTransaction;
            SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
            sqlConn.Open();
            sqlTransaction = sqlConn.BeginTransaction();

            try
            {
                if (new RecordModifier { LoginInfo = LoginInfo }.CreateSeTVR2008HighCostRecord(ref sqlConn, ref sqlTransaction, employeeLicenseID, businessLicenseID, customerID, userID, dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX) != 0)
                {
                    sqlTransaction.Commit();
                }
                else
                {
                    sqlTransaction.Rollback();
                }
            }
            catch (Exception ex)
            {
                sqlTransaction.Rollback();
                throw ex;
            }
        }
        #endregion

        #region **** GetPatientIdentity ****
        /// <summary>
        /// The service proxy declares a separate choice enum per request type. This overload and
        /// the ones below map the two possible outcomes of the core resolver onto that enum; any
        /// result other than foreignidentitynumber becomes socialsecuritynumber.
        /// </summary>
        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType1 identityType1,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string patientIdentity = GetPatientIdentity_V7(
                    patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType1 = ItemChoiceType1.foreignidentitynumber;
            }
            else
            {
                identityType1 = ItemChoiceType1.socialsecuritynumber;
            }
            return patientIdentity;
        }

        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType3 identityType3,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string patientIdentity = GetPatientIdentity_V7(
                    patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType3 = ItemChoiceType3.foreignidentitynumber;
            }
            else
            {
                identityType3 = ItemChoiceType3.socialsecuritynumber;
            }
            return patientIdentity;
        }

        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType4 identityType4,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string patientIdentity = GetPatientIdentity_V7(
                    patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType4 = ItemChoiceType4.foreignidentitynumber;
            }
            else
            {
                identityType4 = ItemChoiceType4.socialsecuritynumber;
            }
            return patientIdentity;
        }

        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType5 identityType5,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string patientIdentity = GetPatientIdentity_V7(
                    patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType5 = ItemChoiceType5.foreignidentitynumber;
            }
            else
            {
                identityType5 = ItemChoiceType5.socialsecuritynumber;
            }
            return patientIdentity;
        }

        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType6 identityType6,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string patientIdentity = GetPatientIdentity_V7(
                    patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType6 = ItemChoiceType6.foreignidentitynumber;
            }
            else
            {
                identityType6 = ItemChoiceType6.socialsecuritynumber;
            }
            return patientIdentity;
        }

        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType7 identityType7,
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string patientIdentity = GetPatientIdentity_V7(
                    patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType7 = ItemChoiceType7.foreignidentitynumber;
            }
            else
            {
                identityType7 = ItemChoiceType7.socialsecuritynumber;
            }
            return patientIdentity;
        }

        /// <summary>
        /// Core identity resolver; the typed overloads above all delegate here. identityType is
        /// always overwritten and ends as either socialsecuritynumber or foreignidentitynumber.
        /// </summary>
        private string GetPatientIdentity_V7(int patientActorID, ref ItemChoiceType identityType, 
            string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // Hämta patientens identitet för specificering i CheckPatient.
            // Om patienten har ett utländsk personnr används EU-nr, alternativt passnr.
            try
            {
                // Both checks must pass for a Swedish identity number. The pattern accepts only
                // digits with at most one inner hyphen, so a number stored with dots or slashes
                // fails here even if the SSN check passes, and it is sent as a foreign identity
                // instead.
                Regex rgx = new Regex("^[0-9]+[-]?[0-9]+$"); // since personalNo can sometimes contain 323.232/23 create a bad validation
                identityType = ItemChoiceType.foreignidentitynumber;

                // An empty country counts as Swedish. Any other country skips the SSN check
                // entirely and always yields a foreign identity.
                if (country == "" || country == "SE")
                {
                    if (Functions.IsSwedishSSNValid(displayedPersonalNo) && rgx.IsMatch(displayedPersonalNo))
                    {
                        identityType = ItemChoiceType.socialsecuritynumber;
                        // The hyphen is stripped before sending. For example, "121212-1212"
                        // becomes "1212121212".
                        return displayedPersonalNo.Replace("-", "");
                    }
                    else
                    {
                        // The EU certificate number takes precedence over the passport number. If
                        // both are empty, an empty string is returned with identityType still
                        // foreignidentitynumber.
                        if (euCertificate.Length > 0)
                        {
                            return euCertificate;
                        }
                        else
                        {
                            return passportNo;
                        }
                    }
                }
                else
                {
                    if (euCertificate.Length > 0)
                    {
                        return euCertificate;
                    }
                    else
                    {
                        return passportNo;
                    }
                }
            }
            catch
            {
                // Any exception, for example a null euCertificate, gives an empty identity.
                // identityType keeps whatever was assigned before the failure, normally
                // foreignidentitynumber.
                return "";
            }
        }
        #endregion

        #region **** GetCertificate/Info ****
        /// <summary>
        /// Any fetch failure is turned into null, which callers then dereference.
        /// </summary>
        private DataSet GetCertificate_V7(int businessActorID)
        {
            try
            {
                return new CertificateFetcher { LoginInfo = LoginInfo }.GetCertificateByBusinessActorID(businessActorID);
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Reads certificate details for display only. Unlike GetTandenCertificate_V7, it takes no
        /// lock and checks neither the database origin nor the expiry. Both ref outputs are set
        /// only on success.
        /// </summary>
        public bool GetCertificateInfo_V7(int businessActorID, string oganizationNo, ref string certExpireDate, ref string certificateInfo)
        {
            //Detta är den nyckel som används för att kryptera lösenordet
            string cryptoID = "CRYPTO_KEY_PLACEHOLDER";
            DataSet dsData = GetCertificate_V7(businessActorID);
            string decryptedPasswordKey = "";
            byte[] certBytes = null;

            // GetCertificate_V7 returns null when the fetch fails, so this line then throws
            // NullReferenceException rather than an OpusException.
            if (dsData.Tables["Certificate"].Rows.Count > 0)
            {
                DataRow drCertificate = dsData.Tables["Certificate"].Rows[0];
                if (drCertificate["Certificate"] != DBNull.Value)
                {
                    certBytes = (byte[])drCertificate["Certificate"];
                }
                if (drCertificate["PasswordKey"] != DBNull.Value)
                {
                    //Certifikatet
                    //och nyckeln till lösenordet för certifikatet
                    byte[] passwordKey = (byte[])drCertificate["PasswordKey"];
                    // Encoding.Default is the machine's ANSI code page. The stored key bytes
                    // therefore only turn back into the same string on machines using the same
                    // code page.
                    string passwordKeyString = System.Text.Encoding.Default.GetString(passwordKey);
                    //Dekryptera nyckeln till lösenordet
                    decryptedPasswordKey = OPUS.Crypto.Blowfish.Decrypt(cryptoID, passwordKeyString);
                }
            }
            else
            {
                throw new OpusException("Certifikat saknas. Lägg in ett certifikat på det aktiva företagets registerkort.", OpusExceptionType.Certificate, OpusExceptionSubType.DataNotFound);
            }
            // Both the certificate bytes and a non-empty decrypted password are required. A row
            // where either column is DBNull ends up in the "invalid" branch rather than "missing".
            if (certBytes != null && decryptedPasswordKey.Length > 0)
            {
                X509Certificate2 certx509 =
                    new X509Certificate2(
                        certBytes,
                        decryptedPasswordKey,
                        X509KeyStorageFlags.MachineKeySet);
                certExpireDate = certx509.GetExpirationDateString();
                certificateInfo = certx509.Subject;
                // Turns the subject into one attribute per line for display. For example, "CN=A,
                // O=B" becomes "CN = A\n O = B".
                certificateInfo = certificateInfo.Replace(",", "\n");
                certificateInfo = certificateInfo.Replace("=", " = ");
                return true;
            }
            else
            {
                throw new OpusException("Certifikatet är ogiltigt. Kontrollera lösenordsnyckeln i firmakortet.", OpusExceptionType.Certificate);
            }
        }

        public X509Certificate2 GetTandenCertificate_V7(int businessActorID)
        {
            // Serialises certificate loading across threads, because each call creates a
            // certificate with a machine-level key container.
            lock (LockerV6)
            {
                //Detta är den nyckel som används för att kryptera lösenordet
                string cryptoID = "CRYPTO_KEY_PLACEHOLDER";
                DataSet dsData = GetCertificate_V7(businessActorID);
                string decryptedPasswordKey = "";
                byte[] certBytes = null;

                if (dsData.Tables["Certificate"].Rows.Count > 0)
                {
                    DataRow drCertificate = dsData.Tables["Certificate"].Rows[0];
                    // The certificate row must come from this very database. A row copied from
                    // another database has a different creation date and is rejected before the
                    // certificate is even opened. Both columns are cast directly, so a DBNull in
                    // either throws InvalidCastException.
                    if ((DateTime)drCertificate["DatabaseCreationDate"] != (DateTime)drCertificate["sysDbCreationDate"])
                    {
                        throw new OpusException("Certifikatet är ogiltigt!\nCertifikatet är inte skapat i denna databas.", OpusExceptionType.Certificate);
                    }
                    if (drCertificate["Certificate"] != DBNull.Value)
                    {
                        certBytes = (byte[])drCertificate["Certificate"];
                    }
                    if (drCertificate["PasswordKey"] != DBNull.Value)
                    {
                        //Certifikatet
                        //och nyckeln till lösenordet för certifikatet
                        byte[] passwordKey = (byte[])drCertificate["PasswordKey"];
                        string passwordKeyString = System.Text.Encoding.Default.GetString(passwordKey);
                        //Dektryptera nyckeln till lösenordet
                        decryptedPasswordKey = OPUS.Crypto.Blowfish.Decrypt(cryptoID, passwordKeyString);
                    }
                }
                else
                {
                    throw new OpusException("Certifikat saknas. Lägg in ett certifikat på det aktiva företagets registerkort.", OpusExceptionType.Certificate, OpusExceptionSubType.DataNotFound);
                }
                if (certBytes != null && decryptedPasswordKey.Length > 0)
                {
                    X509Certificate2 certx509 =
                        new X509Certificate2(
                            certBytes,
                            decryptedPasswordKey,
                            X509KeyStorageFlags.MachineKeySet);
                    // GetExpirationDateString formats the local expiry time using the current
                    // culture, and DateTime.Parse reads it back with the same culture, so the
                    // round trip holds on one machine.
                    DateTime expirationDate = DateTime.Parse(certx509.GetExpirationDateString());
                    // An expired certificate is refused before any service call, so every web call
                    // below fails fast with this message.
                    if (expirationDate < DateTime.Now)
                    {
                        throw new OpusException("\nFöretagets certifikat är inte längre giltigt,\noch måste förnyas av certifikatutfärdaren!\n\n(certifikat utgånget " + expirationDate.ToShortDateString() + " " + expirationDate.ToShortTimeString() + ")", OpusExceptionType.Certificate);
                    }
                    return certx509;
                }
                else
                {
                    throw new OpusException("Certifikatet är ogiltigt. Kontrollera lösenordsnyckeln i firmakortet.", OpusExceptionType.Certificate);

                }
            }
        }
        #endregion

        #region **** TandenCheckPatients ****
        /// <summary>
        /// Checks every row of the given table. Per-row failures are swallowed, so failed patients
        /// are simply absent from the merged result, and an empty table gives an empty DataSet.
        /// </summary>
        public DataSet TandenCheckPatients_V7(string strUserSSN, int businessID, string clinicID, string orgNo, DataSet ds, string tableName
            , string columnNamePatientActorID
            , string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            // sammansatt DataSet med resultat
            DataSet mergedDataSet = new DataSet();

            // loop på alla poster i inDataSet
            foreach (DataRow dataRow in ds.Tables[tableName].Rows)
            {
                try
                {
                    // Hämta data från underliggande record
                    int patientActorID = (int)dataRow[columnNamePatientActorID];
                    string country = dataRow[columnNameCountry].ToString();
                    string displayedPersonalNo = dataRow[columnNameDisplayedPersonalNo].ToString();
                    string euCertificate = dataRow[columnNameEuCertificate].ToString();
                    string passportNumber = dataRow[columnNamePassportNo].ToString();

                    // Kolla alla patienter med Tanden (patienter som inte finns i SeFkPatienter)
                    ItemChoiceType1 identityType = ItemChoiceType1.socialsecuritynumber;
                    string patientIdentity = GetPatientIdentity_V7(patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNumber);

                    // Ta reda på ev. nya basataxameddel
                    // Samtidigt tar funktionen hänsyn till tid mellan anrop - 24 timmar
                    // Om för lång tid sedan sist anropades Tanden anropas Tanden och en ny kollning av basataxan görs och basataxameddelandet sparas i databasen
                    DataSet dataSetResult = TandenCheckPatient_V7(strUserSSN, businessID, clinicID, patientActorID, patientIdentity, identityType, orgNo,false);
                    // Merge combines rows of tables that share a name, so results accumulate
                    // across patients.
                    mergedDataSet.Merge(dataSetResult);
                }
                catch (Exception)
                {
                    // Vi har valt att svälja exception eftersom man inte vill stoppa programmet och i Syrian fallet kommer dialogrutan att dyka upp flera gånger
                }
            }
            return mergedDataSet;
        }

        /// <summary>
        /// Convenience overload that resolves the identity from raw patient fields first. An empty
        /// resolved identity is still sent to the service.
        /// </summary>
        public DataSet TandenCheckPatient_V7(string strUserSSN, int businessID, string clinicID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCetrificate, string passportNumber, bool override24)
        {
            ItemChoiceType1 identityType = ItemChoiceType1.socialsecuritynumber;
            string patientIdentity = GetPatientIdentity_V7(patientActorID, ref identityType, country, displayedPersonalNo, euCetrificate, passportNumber);
            return TandenCheckPatient_V7(strUserSSN, businessID, clinicID, patientActorID, patientIdentity, identityType, orgNo, override24);
        }

        public DataSet TandenCheckPatient_V7(string strUserSSN, int businessID, string clinicID, int patientActorID, string patientIdentity, ItemChoiceType1 identityType, string orgNo, bool override24)
        {
            // NY - 20161018
            if (!VerifyData_V7(orgNo, strUserSSN, "33399699", "190001010000"))
            {
                return new DSSeTVR2008();
            }
            
            TandenFetcher tf;

            DSSeTVR2008 dsResult = new DSSeTVR2008();
            TandenService CheckPatientQueryService = null;
            CheckPatientRequest6Type CheckPatientRequest = null;
            CheckPatientResponse6Type CheckPatientResponse = null;
            ResponseType ResponseEntity = null;
            OpusException OpusException = null;
            DataSet dataSetExternalClinicContract = null;

            try
            {
                tf = new TandenFetcher();
                tf.LoginInfo = LoginInfo;
                CheckPatientQueryService = new TandenService(UrlEndpoint, WSDefaultTimeout);
                CheckPatientRequest = new CheckPatientRequest6Type();

                // Loading the certificate can throw OpusException when it is missing, foreign or
                // expired. The catch below rethrows that unchanged.
                CheckPatientQueryService.ClientCertificates.Add(GetTandenCertificate_V7(businessID));

                // Kolla om det finns något ändamålsenlig kontrakt på patienten (ev. till annan klinik) som förändrar basataxan
                dataSetExternalClinicContract = tf.GetExternalClinicContractsByPatientID(patientActorID);
                
                #region **** CheckPatientRequest6Type ****
                CheckPatientRequest.ItemElementName = identityType;
                CheckPatientRequest.Item = patientIdentity;
                // Hyphens and spaces are removed from the organisation number. For example,
                // "556677-8899 " becomes "5566778899".
                CheckPatientRequest.organizationnumber = orgNo.Replace("-", "");
                CheckPatientRequest.organizationnumber = CheckPatientRequest.organizationnumber.Replace(" ", "");
                CheckPatientRequest.clinicid = clinicID;
                CheckPatientRequest.productname = _productname;
                // A fresh request id per call; the response echoes it.
                CheckPatientRequest.requestid = Guid.NewGuid().ToString();
                CheckPatientRequest.userid = strUserSSN.Replace("-", "");
                CheckPatientRequest.vendorname = _vendorname;
                CheckPatientRequest.versionnumber = _productVersion;
                CheckPatientRequest.shsinvokedinterface = RequestTypeShsinvokedinterface.CheckPatientv6.ToString();
                #endregion
                // Kontrollera om 24timmar har gått sedan sista kollningen av patienten
                if (tf.GetCheckPatientDate_V3(patientActorID) >= DateTime.Now.AddHours(-24) && !override24)
                {
                    // Om mindre än 24 timmar har gått, returnera innehållet i databasen
                    return tf.GetSeFKPatientByActorID_V3(patientActorID);
                }
                
                ResponseEntity = CheckPatientQueryService.FKTVCheckPatientv6(CheckPatientRequest);

                #region **** Handle Errors ****
                // Service-level errors are only recorded here and thrown after the catch block, so
                // they are not re-wrapped by the generic branch.
                if (ResponseEntity == null)
                {
                    OpusException = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else if (ResponseEntity.GetType() == typeof(ErrorResponseType))
                {
                    OpusException = GetOpusException_V7((ErrorResponseType)ResponseEntity, true);
                }
            }
            catch (Exception ex)
            {
                // Types are compared exactly, so subclasses of WebException or SoapException fall
                // through to the generic ServerGeneral wrapper.
                if (ex.GetType() == typeof(WebException))
                {
                    throw new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                }
                else if (ex.GetType() == typeof(SoapException))
                {
                    // Error code 221 means no hits for the identity. Instead of failing, a
                    // synthetic empty response is built and processed like a real one, so a row is
                    // still written.
                    if (GetFirstErrorMessageCode_V7((SoapException)ex) == 221)
                    {
                        // Det finns inga träffar på det personnumret, skapa ett tomt resultat (fakeResultat)
                        ResponseEntity = GetEmptyPatientResponseType_V7(DateTime.Today, orgNo);
                    }
                    else
                    {
                        throw GetOpusException_V7((SoapException)ex, true);
                    }
                }
                else if (ex.GetType() == typeof(OpusException))
                {
                    // Denna skickas vidare
                    throw (OpusException)ex;
                }
                else
                {
                    throw new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
                }
            }
            if (OpusException != null)
            {
                throw OpusException;
            }
            #endregion
            
            try
            {
                // A direct cast: a response of any other ResponseType throws InvalidCastException
                // here and is rethrown by the catch.
                CheckPatientResponse = (CheckPatientResponse6Type)ResponseEntity;
                if (CheckPatientResponse != null)
                {
                    #region **** DataRow ****
                    DSSeTVR2008.SeFKPatientActorRow row = (DSSeTVR2008.SeFKPatientActorRow)dsResult.SeFKPatientActor.NewRow();

                    row.PatientActorID = patientActorID;
                    row.RecordMessageStartTreatment = 0;
                    row.RecordMessageHighCost = 0;

                    row.EligibilityStatus = CheckPatientResponse.eligble;
                    // highcostdetails is dereferenced without a null check, so both the real and
                    // the synthetic response must carry it.
                    row.HighCostAmount = CheckPatientResponse.highcostdetails.amount;
                    row.HighCostEndDate = CheckPatientResponse.highcostdetails.enddate; 
                    row.HighCostStartDate = CheckPatientResponse.highcostdetails.startdate;
                    row.LastCheckedDate = DateTime.Now;
                    row.LastTreatmentDate = CheckPatientResponse.highcostdetails.lasttreatmentdate;
                    // Kolla ifall patienten är FkRegistered
                    if (CheckPatientResponse.requestid == Guid.Empty.ToString())
                    {
                        row.FKRegistered = false;
                    }
                    else
                    {
                        row.FKRegistered = true;
                    }

                    // Initiera variabler med standardvärden
                    row.Amount1 = Decimal.Zero;
                    row.Amount2 = Decimal.Zero;
                    // Defaults span one subsidy year from 1 July of the current year to 30 June of
                    // the next. For example, any day in year Y gives Y-07-01 to (Y+1)-06-30,
                    // including days before July. They remain only when the response carries no
                    // ATB periods.
                    row.StartDate1 = new DateTime(DateTime.Today.Year, 7, 1);
                    row.StartDate2 = new DateTime(DateTime.Today.Year, 7, 1);
                    row.EndDate1 = new DateTime(DateTime.Today.Year + 1, 6, 30);
                    row.EndDate2 = new DateTime(DateTime.Today.Year + 1, 6, 30);
                    // Defaults to used, so a missing period never shows as available money.
                    row.Used1 = true;
                    row.Used2 = true;
                    #endregion

                    #region **** SeFKPatientActor ATB AND STB ****
                    if (CheckPatientResponse.atb != null)
                    {
                        OPUS.DataAccess.Dental.TandenV7.ATBType[] aTB = CheckPatientResponse.atb;
                        // A period
                        if (aTB.Length > 1)
                        {
                            // najs kod på work around för TND-1519 och TND-1520
                            DateTime date1 = aTB[0].startdate;
                            DateTime date2 = aTB[1].startdate; 
                            int pos1; 
                            int pos2;
                            // The service does not guarantee order, so the earlier start date
                            // always goes to period 1 and the later to period 2. Only the first
                            // two elements are read; any further periods are ignored.
                            if (date1 > date2)
                            {
                                pos1 = 1;
                                pos2 = 0;
                            }
                            else
                            {
                                pos1 = 0;
                                pos2 = 1;
                            }
                            #region **** Period 1 ****
                            // An empty amount keeps the zero default. Convert.ToDecimal parses
                            // with the current culture, so the decimal separator in the response
                            // must match it.
                            if (aTB[pos1].amount.Length > 0)
                            {
                                row.Amount1 = Convert.ToDecimal(aTB[pos1].amount);
                            }
                            row.EndDate1 = aTB[pos1].enddate;
                            row.StartDate1 = aTB[pos1].startdate;
                            row.Used1 = aTB[pos1].used;
                            #endregion

                            #region **** Period 2 ****
                            if (aTB[pos2].amount.Length > 0)
                            {
                                row.Amount2 = Convert.ToDecimal(aTB[pos2].amount);
                            }
                            row.EndDate2 = aTB[pos2].enddate;
                            row.StartDate2 = aTB[pos2].startdate;
                            row.Used2 = aTB[pos2].used;
                            #endregion
                        }
                        else if (aTB.Length == 1)
                        {
                            #region **** Period 1 ****
                            if (aTB[0].amount.Length > 0)
                            {
                                row.Amount1 = Convert.ToDecimal(aTB[0].amount);
                            }
                            row.EndDate1 = aTB[0].enddate;
                            row.StartDate1 = aTB[0].startdate;
                            row.Used1 = aTB[0].used;
                            #endregion
                        }
                    }
                    #endregion

                    #region **** SeFKPatientActor STB ****
                    // When the field is absent, StbAmountAvailable is left unset on the row.
                    if (CheckPatientResponse.stbamountavailable != null)
                    {
                        row.StbAmountAvailable = Convert.ToDecimal(CheckPatientResponse.stbamountavailable);
                    }

                    #endregion

                    TandenModifier tm = new TandenModifier();
                    tm.LoginInfo = LoginInfo;

                    #region **** PreassessmentInformation STB ****
                    // These columns are set only when a preassessment is present; otherwise they
                    // stay unset.
                    if (CheckPatientResponse.preassessmentstb != null)
                    {
                        row.StbValidFrom = CheckPatientResponse.preassessmentstb.validfrom;
                        row.StbValidTo = CheckPatientResponse.preassessmentstb.validto;
                        row.PatientStbId = CheckPatientResponse.preassessmentstb.pastbid;
                    }
                    #endregion

                    #region **** PatientCommentary ****
                    if (CheckPatientResponse.commentary != null && CheckPatientResponse.commentary.Length > 0)
                    {
                        row.FKCommentary = string.Empty;
                        // All comments are concatenated, each followed by a newline, so the text
                        // always ends with one. With no comments the column is null rather than
                        // empty.
                        for (int i = 0; i < CheckPatientResponse.commentary.Length; i++)
                        {
                            row.FKCommentary += CheckPatientResponse.commentary[i].commentary + Environment.NewLine;
                        }
                    }
                    else
                    {
                        row.FKCommentary = null;
                    }
                    #endregion

                    #region **** Write SeFKPatientActor ****
                    // The row is added before the contract step, so it is saved even if the
                    // contract handling below has nothing to do.
                    dsResult.SeFKPatientActor.Rows.Add(row);
                    #endregion

                    #region **** Update SeDentalCareContract ****
                    // Uppdatera seDentalCareContract...
                    if (CheckPatientResponse.subscription != null)
                    {
                        // A subscription in the response refreshes the stored contract info.
                        UpdateDentalCareContractInfo_V7(CheckPatientResponse.subscription, patientActorID, CheckPatientResponse.organizationnumber);
                    }
                    // ...eller radera "gamla" ändamålsenliga kontrakt som inte längre finns i Tanden
                    else if (dataSetExternalClinicContract.Tables["SeDentalcareContract"].Rows.Count > 0)
                    {
                        // Without a subscription, external contracts still held locally are
                        // deleted, but only when some exist, to avoid a needless delete.
                        tm.DeleteExternalDentalContractByPatient(patientActorID);
                    }
                    #endregion

                    #region **** Save the data ****
                    if (dsResult.Tables.Contains("SeFkPatientActor") && dsResult.Tables["SeFkPatientActor"].Rows.Count > 0)
                    {
                        // The saved set returned by the modifier replaces the local one, so the
                        // caller receives the stored state.
                        dsResult = (DSSeTVR2008)tm.UpdateSeFkPatientActor_V3(dsResult);
                    }
                    #endregion
                }
                // Reached with an empty typed set only when the cast above yields null.
                return dsResult;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion

        #region **** TandenRegisterPatient ****
        /// <summary>
        /// Registers a patient with the service and returns a ReceiptResponse table. The identity
        /// is always sent in the foreign identity field, whichever type the resolver chose.
        /// </summary>
        public DataSet TandenRegisterPatient_V7(int businessID, string strUserSSN, string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // NY - 20161018
            if (!VerifyData_V7(orgNo, strUserSSN, "33399699", "190001010000"))
            {
                // When verification fails, the result is an untyped empty DataSet without a
                // ReceiptResponse table.
                return new DataSet();
            }

            DataSet ResultSet = new DataSet();
            OpusException OpusException = null;

            ReceiptType ReceiptResponse = null;
            ResponseType ResponseEntity = null;

            try
            {
                ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
                string patientIdentity = GetPatientIdentity_V7(actorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

                TandenService QueryService = new TandenService(UrlEndpoint, WSDefaultTimeout);
                QueryService.ClientCertificates.Add(GetTandenCertificate_V7(businessID));
                RegisterPatientRequestType RequestType = new RegisterPatientRequestType();

                #region **** ResultSetStructure ****
                // Struktur receiptresponse
                ResultSet.Tables.Add(new DataTable("ReceiptResponse"));
                ResultSet.Tables["ReceiptResponse"].Columns.Add("RequestID", typeof(Guid));
                ResultSet.Tables["ReceiptResponse"].Columns.Add("OrganizationNumber", typeof(string));
                #endregion

                #region **** SetRequestTypeProperties ****
                RequestType.requestid = Guid.NewGuid().ToString();
                RequestType.surname = surname;
                RequestType.name = name;
                RequestType.birthdate = birthdate;
                RequestType.country = country;
                RequestType.foreignidentitynumber = patientIdentity;
                RequestType.organizationnumber = orgNo.Replace("-", "");
                RequestType.organizationnumber = RequestType.organizationnumber.Replace(" ", "");
                RequestType.shsinvokedinterface = RequestTypeShsinvokedinterface.RegisterPatient.ToString();
                RequestType.userid = strUserSSN.Replace("-", "");
                RequestType.vendorname = _vendorname;
                RequestType.productname = _productname;
                RequestType.versionnumber = _productVersion;
                #endregion

                // A null response makes the type check below throw, and that exception is wrapped
                // by GetOpusException_V7 in the catch.
                ResponseEntity = QueryService.FKTVRegisterPatient(RequestType);

                #region **** CheckResponseForErrors ****
                if (ResponseEntity.GetType() == typeof(ErrorResponseType))
                {
                    OpusException = GetOpusException_V7((ErrorResponseType)ResponseEntity, true);
                }
                #endregion
            }
            catch (Exception ex)
            {
                // Every failure in the call phase, including certificate errors, goes through
                // GetOpusException_V7.
                throw GetOpusException_V7(ex);
            }
            if (OpusException != null)
            {
                throw OpusException;
            }

            try
            {
                #region **** StoreReceiptInResultSet ****
                // Only a receipt adds a row; any other non-error response returns the table with
                // no rows.
                if (ResponseEntity.GetType() == typeof(ReceiptType))
                {
                    ReceiptResponse = (ReceiptType)ResponseEntity;
                    DataRow row = ResultSet.Tables["ReceiptResponse"].NewRow();
                    // The receipt's requestid must be a valid GUID string, otherwise the Guid
                    // constructor throws FormatException.
                    row["RequestID"] = new Guid(ReceiptResponse.requestid);
                    row["OrganizationNumber"] = ReceiptResponse.organizationnumber;
                    ResultSet.Tables["ReceiptResponse"].Rows.Add(row);
                }
                #endregion
                return ResultSet;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        #endregion
    }
}
