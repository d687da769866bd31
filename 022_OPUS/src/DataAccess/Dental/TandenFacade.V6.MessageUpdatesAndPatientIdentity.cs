/*
 * Thin V6 wrappers pass claim-message, payment-specification, contract and patient-flag updates to
 * TandenModifier's V3 methods, and two record writers run RecordModifier inside their own
 * transaction. A family of identity helpers turns a patient's country, personal number, EU
 * certificate and passport number into one identity string plus a choice tag for each generated
 * request type. The company certificate is read from the database, its password is decrypted with
 * Blowfish, and it is loaded as an X509Certificate2 that becomes the client certificate for the
 * CheckPatient v6 and RegisterPatient calls on TandenService. Check results are mapped into a
 * DSSeTVR2008 row and saved, and a stored row is reused while the last check is under 24 hours
 * old.
 */
namespace OPUS.DataAccess.Dental
{
    using System;
    using System.Data;
    using System.Collections.Generic;
    using System.Text;
    using System.Security.Cryptography.X509Certificates;
    using OPUS.General;
    using OPUS.DataAccess.Dental;
    using OPUS.Crypto;
    using Convert = System.Convert;
    using System.Text.RegularExpressions;
    using System.Net;
    using OPUS.DataAccess.Dental.TandenV6;
    using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;
    using System.Data.SqlClient;

    public partial class TandenFacade : Base
    {
        #region v6
        /// <summary>
        /// Uses the caller's connection and transaction by reference, so the V3 update joins the
        /// caller's unit of work and the caller decides on commit or rollback.
        /// </summary>
        public void UpdateSeClaimMessageCorrection_V6(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, Int16 correctionType, bool setTreated)
        {
            TandenModifier tm = new TandenModifier();
            // Each wrapper makes a new modifier and gives it this facade's LoginInfo before the
            // call; the wrapper adds no logic of its own.
            tm.LoginInfo = LoginInfo;
            tm.UpdateSeClaimMessageCorrection_V3(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
        }

        /// <summary>
        /// Returns whatever the modifier's V3 delete reports, with no connection or transaction
        /// passed in.
        /// </summary>
        public bool DeletePaymentSpecificationByID_V6(int SeFkResponseMessageID)
        {
            TandenModifier tm = new TandenModifier();
            tm.LoginInfo = LoginInfo;

            return tm.DeletePaymentSpecificationByID_V3(SeFkResponseMessageID);
        }

        public bool DeleteDentalContractMesssageByID_V6(int SeDentalCareContractMessageID)
        {
            TandenModifier tm = new TandenModifier();
            tm.LoginInfo = LoginInfo;

            return tm.DeleteDentalContractMesssageByID_V3(SeDentalCareContractMessageID);
        }

        /// <summary>
        /// The whole list of IDs goes to the modifier in one call; this wrapper does no filtering
        /// or deduplication.
        /// </summary>
        public bool SetPatient100ByJournalID_V6(List<int> ID)
        {
            TandenModifier tm = new TandenModifier();
            tm.LoginInfo = LoginInfo;

            return tm.SetPatient100ByJournalID_V3(ID);
        }

        public bool UpdateClaimIDBySeClaimMessageID_V6(int SeClaimMessageID, string newClaimID)
        {
            TandenModifier tm = new TandenModifier();
            tm.LoginInfo = LoginInfo;

            return tm.UpdateClaimIDBySeClaimMessageID_V3(SeClaimMessageID, newClaimID);
        }

        /// <summary>
        /// Like UpdateSeClaimMessageCorrection_V6, this writes through the caller's open connection
        /// and transaction, so the handled request IDs are saved only if the caller commits.
        /// </summary>
        public void SaveHandledFKResponseMessages_V6(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            TandenModifier tm = new TandenModifier();
            tm.LoginInfo = LoginInfo;

            tm.SaveHandledFKResponseMessages_V3(ref sqlConn, ref sqlTransaction, requestID);
        }

        /// <summary>
        /// Unlike the wrappers above, this opens and owns its connection and transaction, and
        /// commits only when the record modifier reports a nonzero row count.
        /// </summary>
        public void CreateSeTVR2008StartTreatmentRecord_V6(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmStartTreatmentDate, string recordText, int codeX)
        {
            RecordModifier rm = new RecordModifier();
            rm.LoginInfo = LoginInfo;

            int rowsAffected;
            // The connection string comes from LoginInfo, so LoginInfo must be set before any
            // method here that opens a connection.
            SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
            sqlConn.Open();
            SqlTransaction sqlTransaction;
            // The transaction is begun before the try block, so the catch block can always roll it
            // back.
            sqlTransaction = sqlConn.BeginTransaction();
            try
            {
                rowsAffected = rm.CreateSeTVR2008StartTreatmentRecord(ref sqlConn, ref sqlTransaction, employeeLicenseID, businessLicenseID, customerID, userID, dtmStartTreatmentDate, recordText, codeX);
                if (rowsAffected != 0)
                {
                    // A nonzero count commits; zero rows rolls back without raising an exception,
                    // so the method returns normally in both cases.
                    sqlTransaction.Commit();
                }
                else
                {
                    sqlTransaction.Rollback();
                }
            }
            catch (Exception ex)
            {
                // The error is rethrown after rollback. The connection is closed on every path
                // here.
                sqlTransaction.Rollback();
                throw ex;
            }
            finally
            {
                sqlConn.Close();
            }
        }

        /// <summary>
        /// Same commit-on-nonzero-rows pattern as the start-treatment record, here for a high-cost
        /// record with an amount, a state and two dates.
        /// </summary>
        public void CreateSeTVR2008HighCostRecord_V6(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmCreateDate, DateTime dtmReferenceDate, string recordText, string state, decimal amount, int codeX)
        {
            RecordModifier rm = new RecordModifier();
            rm.LoginInfo = LoginInfo;

            int rowsAffected;
            SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
            sqlConn.Open();

            SqlTransaction sqlTransaction;
            sqlTransaction = sqlConn.BeginTransaction();
            try
            {
                rowsAffected = rm.CreateSeTVR2008HighCostRecord(ref sqlConn, ref sqlTransaction, employeeLicenseID, businessLicenseID, customerID, userID, dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX);
                if (rowsAffected != 0)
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
                // Any failure from the modifier rolls back the whole transaction before the
                // exception leaves; the finally block still closes the connection.
                sqlTransaction.Rollback();
                throw ex;
            }
            finally
            {
                sqlConn.Close();
            }
        }

        /// <summary>
        /// Get identity as personal- or coordination number depending on country, else passport- or certificate number
        /// </summary>
        private string GetPatientIdentity_V6(int patientActorID, ref ItemChoiceType1 identityType1, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // Calls the core overload that uses ItemChoiceType and maps its result onto
            // ItemChoiceType1: socialsecuritynumber maps to socialsecuritynumber, and every other
            // result maps to foreignidentitynumber.
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string resStr = GetPatientIdentity_V6(patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.socialsecuritynumber)
                identityType1 = ItemChoiceType1.socialsecuritynumber;
            else
                identityType1 = ItemChoiceType1.foreignidentitynumber;
            return resStr;
        }

        /// <summary>
        /// Same mapping as the ItemChoiceType1 overload, for ItemChoiceType2; the string result is
        /// passed through unchanged.
        /// </summary>
        private string GetPatientIdentity_V6(int patientActorID, ref ItemChoiceType2 identityType2, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string resStr = GetPatientIdentity_V6(patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

            if (identityType == ItemChoiceType.socialsecuritynumber)
                identityType2 = ItemChoiceType2.socialsecuritynumber;
            else
                identityType2 = ItemChoiceType2.foreignidentitynumber;
            return resStr;
        }
        /// <summary>
        /// Same two-way mapping onto ItemChoiceType3.
        /// </summary>
        private string GetPatientIdentity_V6(int patientActorID, ref ItemChoiceType3 identityType3, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string resStr = GetPatientIdentity_V6(patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.socialsecuritynumber)
                identityType3 = ItemChoiceType3.socialsecuritynumber;
            else
                identityType3 = ItemChoiceType3.foreignidentitynumber;
            return resStr;
        }
        /// <summary>
        /// Same two-way mapping onto ItemChoiceType4.
        /// </summary>
        private string GetPatientIdentity_V6(int patientActorID, ref ItemChoiceType4 identityType4, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string resStr = GetPatientIdentity_V6(patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.socialsecuritynumber)
                identityType4 = ItemChoiceType4.socialsecuritynumber;
            else
                identityType4 = ItemChoiceType4.foreignidentitynumber;
            return resStr;
        }
        /// <summary>
        /// Same two-way mapping onto ItemChoiceType5.
        /// </summary>
        private string GetPatientIdentity_V6(int patientActorID, ref ItemChoiceType5 identityType5, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string resStr = GetPatientIdentity_V6(patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.socialsecuritynumber)
                identityType5 = ItemChoiceType5.socialsecuritynumber;
            else
                identityType5 = ItemChoiceType5.foreignidentitynumber;
            return resStr;
        }
        /// <summary>
        /// Same two-way mapping onto ItemChoiceType6.
        /// </summary>
        private string GetPatientIdentity_V6(int patientActorID, ref ItemChoiceType6 identityType6, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType identityType = ItemChoiceType.foreignidentitynumber;
            string resStr = GetPatientIdentity_V6(patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (identityType == ItemChoiceType.socialsecuritynumber)
                identityType6 = ItemChoiceType6.socialsecuritynumber;
            else
                identityType6 = ItemChoiceType6.foreignidentitynumber;
            return resStr;
        }
        /// <summary>
        /// Core resolver: an empty or "SE" country with a valid personal number gives that number
        /// without hyphens and the socialsecuritynumber tag; otherwise the EU certificate wins over
        /// the passport number, and the tag stays foreignidentitynumber.
        /// </summary>
        private string GetPatientIdentity_V6(int patientActorID, ref ItemChoiceType identityType, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            try
            {
                // Requires digits, at most one hyphen, then digits, so there are at least two
                // digits: "12-34" and "1234" match, while "1-2-3" and "-12" do not.
                Regex originalNumber = new Regex("^[0-9]+[-]?[0-9]+$");

                // Set first, so every return that is not a Swedish number, and the catch block,
                // leaves the foreign tag in place.
                identityType = ItemChoiceType.foreignidentitynumber;

                // An empty country is treated the same as Sweden.
                if ((country == "") || (country == "SE"))
                {
                    // Both the Swedish validity check and the digit pattern must pass; a number
                    // that passes both is returned with its hyphen removed.
                    if (OPUS.General.Functions.IsSwedishSSNValid(displayedPersonalNo) && originalNumber.IsMatch(displayedPersonalNo))
                    {
                        identityType = ItemChoiceType.socialsecuritynumber;
                        return displayedPersonalNo.Replace("-", "");

                    }
                    else if (euCertificate.Length > 0)
                    {
                        return euCertificate;
                    }
                    else
                    {
                        // When there is neither a valid personal number nor an EU certificate, the
                        // passport number is returned as it is, even if it is empty.
                        return passportNo;
                    }
                }
                else if (euCertificate.Length > 0)
                {
                    return euCertificate;
                }
                else
                {
                    return passportNo;
                }
            }
            catch
            {
                // Any exception gives an empty identity string, with the tag already set to
                // foreignidentitynumber.
                return "";
            }
        }

        /// <summary>
        /// Matches the RemoteCertificateValidationCallback signature and accepts the server
        /// certificate only when the TLS handshake reported no policy errors at all.
        /// </summary>
        private bool VerifyCertificate_V6(object sender, X509Certificate certificate, X509Chain chain, System.Net.Security.SslPolicyErrors sslPolicyErrors)
        {
            return sslPolicyErrors == System.Net.Security.SslPolicyErrors.None;
        }

        /// <summary>
        /// Any exception from the fetcher is swallowed and null is returned in its place.
        /// </summary>
        private DataSet GetCertificate_V6(int businessActorID)
        {
            CertificateFetcher cf;
            try
            {
                cf = new CertificateFetcher();
                cf.LoginInfo = LoginInfo;

                return cf.GetCertificateByBusinessActorID(businessActorID);
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Loads the stored certificate to report its expiry string and a reformatted subject
        /// through the ref parameters; it either returns true or throws an OpusException, and never
        /// returns false.
        /// </summary>
        public bool GetCertificateInfo_V6(int businessActorID, string oganizationNo, ref string certExpireDate, ref string certificateInfo)
        {
            // Must be the same literal as the one in GetTandenCertificate_V6, so both methods
            // decrypt the stored password the same way.
            string blowfishKey = "<BLOWFISH_KEY>";
            DataSet ds = GetCertificate_V6(businessActorID);
            byte[] certBytes = null;
            string password = "";

            // Only the first row of the "Certificate" table is used; further rows are ignored.
            if (ds.Tables["Certificate"].Rows.Count > 0)
            {
                DataRow cert = ds.Tables["Certificate"].Rows[0];

                if (cert["Certificate"] != DBNull.Value)
                {
                    certBytes = (byte[])cert["Certificate"];
                }

                if (cert["PasswordKey"] != DBNull.Value)
                {
                    byte[] passwordByte = (byte[])cert["PasswordKey"];
                    // The stored password bytes are turned into a string with the system default
                    // encoding and then decrypted with the key above.
                    string cryptPWD = Encoding.Default.GetString(passwordByte);
                    password = Blowfish.Decrypt(blowfishKey, cryptPWD);
                }
            }
            else
            {
                throw new OpusException("Certifikat saknas. Lägg in ett certifikat på det aktiva företagets registerkort.", OpusExceptionType.Certificate, OpusExceptionSubType.DataNotFound);
            }

            // A null certificate column, a null password column or a password that decrypts to
            // empty all lead to the "invalid" exception below.
            if ((certBytes != null) && (password.Length > 0))
            {
                // MachineKeySet keeps the private key in the machine key store rather than in the
                // current user's profile.
                X509Certificate2 cert = new X509Certificate2(certBytes, password, X509KeyStorageFlags.MachineKeySet);

                certExpireDate = cert.GetExpirationDateString();

                certificateInfo = cert.Subject;
                // A subject such as "CN=Clinic, O=Org" becomes "CN = Clinic" and " O = Org" on two
                // lines: each comma turns into a newline, and then each equals sign gains spaces.
                certificateInfo = certificateInfo.Replace(",", "\n");
                certificateInfo = certificateInfo.Replace("=", " = ");

                return true;
            }
            else
            {
                throw new OpusException("Certifikatet är ogiltigt. Kontrollera lösenordsnyckeln i firmakortet.", OpusExceptionType.Certificate);
            }
        }

        /// <summary>
        /// Provides a valid and secure certificate object from the internal database.
        /// Verifies that Certificate is applicable to current database
        /// </summary>
        public X509Certificate2 GetTandenCertificate_V6(int businessActorID)
        {
            // Taking LockerV6 means callers that share that lock object load and decrypt
            // certificates one at a time.
            lock (LockerV6)
            {
                string blowfishKey = "<BLOWFISH_KEY>";
                DataSet ds = GetCertificate_V6(businessActorID);
                byte[] certBytes = null;
                string password = "";

                if (ds.Tables["Certificate"].Rows.Count > 0)
                {
                    DataRow cert = ds.Tables["Certificate"].Rows[0];

                    // The creation date stored with the certificate must equal the current
                    // database's creation date; a certificate row copied in from another database
                    // is rejected here.
                    if ((DateTime)cert["DatabaseCreationDate"] != (DateTime)cert["sysDbCreationDate"])
                    {
                        throw new OpusException("Certifikatet är ogiltigt!\nCertifikatet är inte skapat i denna databas.", OpusExceptionType.Certificate);
                    }

                    if (cert["Certificate"] != DBNull.Value)
                    {
                        certBytes = (byte[])cert["Certificate"];
                    }

                    if (cert["PasswordKey"] != DBNull.Value)
                    {
                        byte[] passwordByte = (byte[])cert["PasswordKey"];
                        string cryptPWD = Encoding.Default.GetString(passwordByte);
                        // Decrypts the password in the same way as GetCertificateInfo_V6.
                        password = Blowfish.Decrypt(blowfishKey, cryptPWD);
                    }
                }
                else
                {
                    throw new OpusException("Certifikat saknas. Lägg in ett certifikat på det aktiva företagets registerkort.", OpusExceptionType.Certificate,OpusExceptionSubType.DataNotFound);
                }

                if ((certBytes != null) && (password.Length > 0))
                {
                    X509Certificate2 cert = new X509Certificate2(certBytes, password, X509KeyStorageFlags.MachineKeySet);
                    // GetExpirationDateString gives a local-time string in the current culture, so
                    // DateTime.Parse reads it back under that same culture.
                    DateTime stopDate = DateTime.Parse(cert.GetExpirationDateString());
                    // A certificate whose expiry time is already past throws, and the message
                    // includes the expiry date and time; otherwise the loaded certificate goes to
                    // the caller.
                    if (stopDate < DateTime.Now)
                    {
                        throw new OpusException(
                            "\nFöretagets certifikat är inte längre giltigt,\n" +
                            "och måste förnyas av certifikatutfärdaren!\n\n" +
                            "(certifikat utgånget " + stopDate.ToShortDateString() + " " + stopDate.ToShortTimeString() + ")", OpusExceptionType.Certificate);
                    }
                    else
                        return cert;
                }
                else
                {
                    throw new OpusException("Certifikatet är ogiltigt. Kontrollera lösenordsnyckeln i firmakortet.", OpusExceptionType.Certificate);
                }
            }
        }

        /// <summary>
        /// Checks every row of the named table, using column names the caller supplies, and merges
        /// the single-patient results into one DataSet; override24 is false, so patients checked
        /// within 24 hours give their stored row.
        /// </summary>
        public DataSet TandenCheckPatients_V6(string strUserSSN, int businessID, string clinicID, string orgNo, DataSet ds,
                      string tableName,
                      string columnNamePatientActorID,
                      string columnNameCountry,
                      string columnNameDisplayedPersonalNo,
                      string columnNameEuCertificate,
                      string columnNamePassportNo)
        {
            int patientActorID;
            string country;
            string displayedPersonalNo;
            string euCertificate;
            string passportNo;
            ItemChoiceType1 identityType;
            string patientIdentity;
            DataSet retDs;
            DataSet mainDs = new DataSet();
            foreach (DataRow row in ds.Tables[tableName].Rows)
            {
                try
                {
                    // The patient column must hold a boxed int; any other value throws, and that
                    // row is skipped by the empty catch below.
                    patientActorID = (int)row[columnNamePatientActorID];
                    country = row[columnNameCountry].ToString();
                    displayedPersonalNo = row[columnNameDisplayedPersonalNo].ToString();
                    euCertificate = row[columnNameEuCertificate].ToString();
                    passportNo = row[columnNamePassportNo].ToString();

                    // Only a starting value, because GetPatientIdentity_V6 always overwrites it.
                    identityType = ItemChoiceType1.socialsecuritynumber;
                    patientIdentity = GetPatientIdentity_V6(patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

                    retDs = TandenCheckPatient_V6(strUserSSN, businessID, clinicID, patientActorID, patientIdentity, identityType, orgNo, false);
                    // Merge adds rows into tables of the same name, so the typed SeFKPatientActor
                    // rows from all patients end up in one table.
                    mainDs.Merge(retDs);
                }
                catch (Exception)
                {
                }

            }

            return mainDs;
        }

        /// <summary>
        /// Resolves the identity from the raw patient fields and then calls the core check; note
        /// that orgNo comes before patientActorID here, which is not the order of the core
        /// overload.
        /// </summary>
        public DataSet TandenCheckPatient_V6(string strUserSSN, int businessID, string clinicID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCetrificate, string passportNumber, bool override24)
        {
            ItemChoiceType1 identityType = ItemChoiceType1.socialsecuritynumber;
            string patientIdentity = GetPatientIdentity_V6(patientActorID, ref identityType, country, displayedPersonalNo, euCetrificate, passportNumber);
            return TandenCheckPatient_V6(strUserSSN, businessID, clinicID, patientActorID, patientIdentity, identityType, orgNo, override24);
        }

        /// <summary>
        /// Core check: it may return the stored row early, it calls CheckPatient v6 with the
        /// company certificate, turns error responses into OpusException, and saves a new
        /// SeFKPatientActor row and the contract state built from the response.
        /// </summary>
        public DataSet TandenCheckPatient_V6(string strUserSSN, int businessID, string clinicID, int patientActorID, string patientIdentity, ItemChoiceType1 identityType, string orgNo, bool override24)
        {
            DSSeTVR2008 ds = new DSSeTVR2008();
            TandenFetcher tf;

            TandenService ts = null;
            CheckPatientRequest6Type cp = null;
            CheckPatientResponse6Type cpr = null;
            ResponseType rt = null;
            ErrorResponseType er = null;
            OpusException oex = null;
            DataSet dsContracts = null;
            // When VerifyData_V6 rejects the organisation number and user, an empty typed DataSet
            // is returned and no service call is made.
            if (!VerifyData_V6(orgNo, strUserSSN, "33399699", "193801033907"))
                return ds;

            try
            {
                 tf = new TandenFetcher();
                tf.LoginInfo = LoginInfo;
                ts = new TandenService(UrlEndpoint, WSDefaultTimeout);
                cp = new CheckPatientRequest6Type();
                // Certificate errors are OpusException, so the catch below rethrows them as they
                // are.
                ts.ClientCertificates.Add(GetTandenCertificate_V6(businessID)); //<-- certificate handling         


                // Read before the call, so the stored external contracts can be deleted later when
                // the response has no subscription.
                dsContracts = tf.GetExternalClinicContractsByPatientID(patientActorID);

                cp.ItemElementName = identityType;
                cp.Item = patientIdentity;
                // Hyphens and spaces are removed, so "12 34-56" is sent as "123456".
                cp.organizationnumber = orgNo.Replace("-", "");
                cp.organizationnumber = cp.organizationnumber.Replace(" ", "");
                cp.clinicid = clinicID;
                cp.productname = _productname;
                // Each call sends a new request GUID.
                cp.requestid = Guid.NewGuid().ToString();
                cp.userid = strUserSSN.Replace("-", "");
                cp.vendorname = _vendorname;
                cp.versionnumber = _productVersion;
                cp.shsinvokedinterface = RequestTypeShsinvokedinterface.CheckPatientv6.ToString();

                // Example: if the last check was at 10:00 yesterday and it is 09:00 now, the
                // cutoff is 09:00 yesterday, the last check is not older, and the stored row is
                // returned.
                if (tf.GetCheckPatientDate_V3(patientActorID) < DateTime.Now.AddHours(-24) || override24)
                    rt = ts.FKTVCheckPatientv6(cp);
                else //RecentChekcPatientResponse is not older than 24hours
                {
                    // This early return skips saving, contract handling and the ds built above.
                    return tf.GetSeFKPatientByActorID_V3(patientActorID);
                }

                // A null reply and an ErrorResponseType are only recorded in oex here and thrown
                // after the try block, so the catch does not wrap them again.
                if (rt == null)
                {
                    oex = new OpusException("The webservice returned null-value!", OpusExceptionType.WebService);
                }
                else
                {
                    if (rt.GetType() == typeof(ErrorResponseType))
                    {
                        er = (ErrorResponseType)rt;
                        oex = GetOpusException_V6(er, true);
                    }
                }
            }
            catch (Exception ex)
            {
                // The checks compare exact types, so subclasses of WebException or SoapException
                // fall through to the generic ServerGeneral wrap.
                if (ex.GetType() == typeof(WebException))
                    throw new OpusException("An error occured while trying to access the network", OpusExceptionType.ServerGeneral, (WebException)ex);
                else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException))
                {
                    // Error code 221 does not abort: rt is replaced with an empty response for
                    // today and the organisation number, so a patient row is still built and
                    // saved.
                    if (GetFirstErrorMessageCode_V6((System.Web.Services.Protocols.SoapException)ex) == 221) //no contract. Return info dataset
                    {
                        rt = GetEmptyPatientResponseType_V6(DateTime.Today, orgNo);
                    }
                    else
                        throw GetOpusException_V6((System.Web.Services.Protocols.SoapException)ex, true);
                }
                else if (ex.GetType() == typeof(OpusException))
                    throw (OpusException)ex;
                else
                    throw new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);
            }
            // Thrown outside the catch, so service-level errors reach the caller as OpusException
            // without being wrapped.
            if (oex != null)
            {
                throw oex;
            }

            try
            {
                cpr = (CheckPatientResponse6Type)rt;
                if (cpr != null)
                {
                    DSSeTVR2008.SeFKPatientActorRow row = (DSSeTVR2008.SeFKPatientActorRow)ds.SeFKPatientActor.NewRow();
                    //fill in all the info from insurer            
                    row.PatientActorID = patientActorID;
                    // Both record message counters start at zero in every new row.
                    row.RecordMessageStartTreatment = 0;
                    row.RecordMessageHighCost = 0;

                    row.EligibilityStatus = cpr.eligble;
                    row.HighCostAmount = cpr.highcostdetails.amount;
                    row.HighCostEndDate = cpr.highcostdetails.enddate;
                    row.HighCostStartDate = cpr.highcostdetails.startdate;
                    row.LastCheckedDate = DateTime.Now;

                    row.LastTreatmentDate = cpr.highcostdetails.lasttreatmentdate;

                    // A response whose request ID is the empty GUID string marks the patient as
                    // not registered; any other value counts as registered.
                    if (cpr.requestid == Guid.Empty.ToString())
                        row.FKRegistered = false;
                    else
                        row.FKRegistered = true;

                    // Defaults for both periods: amount 0, used true, running from 1 July of this
                    // year to 30 June of next year; they stay unless the response carries ATB
                    // entries.
                    row.Amount1 = 0;
                    row.Amount2 = 0;
                    row.StartDate1 = new DateTime(DateTime.Today.Year, 7, 1);
                    row.StartDate2 = new DateTime(DateTime.Today.Year, 7, 1);
                    row.EndDate1 = new DateTime(DateTime.Today.Year + 1, 6, 30);
                    row.EndDate2 = new DateTime(DateTime.Today.Year + 1, 6, 30);
                    row.Used1 = true;
                    row.Used2 = true;

                    TandenModifier tmdf = new TandenModifier();
                    tmdf.LoginInfo = LoginInfo;
                    if (cpr.atb != null)
                    {
                        ATBType[] tArr = cpr.atb;
                        // With two or more entries only the first two are used: the one with the
                        // earlier start date fills slot 1 and the later one slot 2, and equal
                        // dates keep array order.
                        if (tArr.Length > 1)
                        {
                            DateTime firstStartDate = tArr[0].startdate;
                            DateTime secondStartDate = tArr[1].startdate;
                            int primInd;
                            int subInd;

                            // Example: if entry 0 starts after entry 1, then primInd is 1, so
                            // entry 1 fills Amount1 and the dates for slot 1.
                            if (firstStartDate > secondStartDate)
                            {
                                primInd = 1;
                                subInd = 0;
                            }
                            else
                            {
                                primInd = 0;
                                subInd = 1;
                            }
                            // An empty amount string leaves the default 0; Convert.ToDecimal
                            // parses with the current culture.
                            if (tArr[primInd].amount.Length > 0) { row.Amount1 = Convert.ToDecimal(tArr[primInd].amount); }
                            row.EndDate1 = tArr[primInd].enddate;
                            row.StartDate1 = tArr[primInd].startdate;
                            row.Used1 = tArr[primInd].used;
                            if (tArr[subInd].amount.Length > 0) { row.Amount2 = Convert.ToDecimal(tArr[subInd].amount); }
                            row.EndDate2 = tArr[subInd].enddate;
                            row.StartDate2 = tArr[subInd].startdate;
                            row.Used2 = tArr[subInd].used;
                        }
                        else if (tArr.Length == 1)
                        {
                            // A single entry fills only slot 1, and slot 2 keeps its defaults.
                            if (tArr[0].amount.Length > 0) { row.Amount1 = Convert.ToDecimal(tArr[0].amount); }
                            row.EndDate1 = tArr[0].enddate;
                            row.StartDate1 = tArr[0].startdate;
                            row.Used1 = tArr[0].used;
                        }
                    }
                    // The available STB amount comes as a string and is converted only when it is
                    // present.
                    if (cpr.stbamountavailable != null)
                    {
                        row.StbAmountAvailable = Convert.ToDecimal(cpr.stbamountavailable);
                    }
                    if (cpr.preassessmentstb != null)
                    {
                        row.StbValidFrom = cpr.preassessmentstb.validfrom;
                        row.StbValidTo = cpr.preassessmentstb.validto;
                        row.PatientStbId = cpr.preassessmentstb.pastbid;
                    }
                    // Each commentary line is added with a trailing newline; when there is no
                    // commentary, the column gets null instead of an empty string.
                    if (cpr.commentary != null && cpr.commentary.Length > 0)
                    {
                        row.FKCommentary = string.Empty;
                        for (int i = 0; i < cpr.commentary.Length; ++i)
                        {
                            row.FKCommentary = row.FKCommentary + cpr.commentary[i].commentary + Environment.NewLine;
                        }
                    }
                    else
                        row.FKCommentary = null;

                    // The row is added before contract handling, so it gets saved even when there
                    // is no contract.
                    ds.SeFKPatientActor.Rows.Add(row);
                    // A subscription in the response updates the stored contract; with no
                    // subscription, any external contracts already stored for the patient are
                    // deleted, so the stored contracts follow the service.
                    if (cpr.subscription != null) //save Dental contract
                    {
                        UpdateDentalCareContractInfo_V6(cpr.subscription, patientActorID, cpr.organizationnumber);
                    }
                    else if (dsContracts.Tables["SeDentalcareContract"].Rows.Count > 0)
                    {
                        tmdf.DeleteExternalDentalContractByPatient(patientActorID);
                    }

                    // The caller receives the dataset that UpdateSeFkPatientActor_V3 returns, not
                    // the one built here.
                    if (ds.Tables.Contains("SeFkPatientActor") && ds.Tables["SeFkPatientActor"].Rows.Count > 0)
                        ds = (DSSeTVR2008)tmdf.UpdateSeFkPatientActor_V3(ds);
                }

                return ds;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }


        /// <summary>
        /// Registers a patient with the service and returns a one-table DataSet that holds the
        /// receipt's request ID and organisation number.
        /// </summary>
        public DataSet TandenRegisterPatient_V6(int businessID, string strUserSSN, string orgNo,
                                                  string country, int actorID, string surname,
                                                  string name, DateTime birthdate,
                                                  string displayedPersonalNo, string euCertificate, string passportNo)
        {
            DataSet responseDs = new DataSet();
            OpusException oex = null;

            ReceiptType r = null;
            ResponseType rt = null;

            // Uses the same gate as the check call: on rejection an empty DataSet with no tables
            // is returned.
            if (!VerifyData_V6(orgNo, strUserSSN, "33399699", "193801033907"))
                return responseDs;


            try
            {
                ItemChoiceType idType = ItemChoiceType.foreignidentitynumber;

                // The resolved tag in idType is not used afterwards; whatever identity comes back
                // is always sent as foreignidentitynumber.
                string PatientID = GetPatientIdentity_V6(actorID, ref idType, country, displayedPersonalNo, euCertificate, passportNo);

                TandenService ts = new TandenService(UrlEndpoint, WSDefaultTimeout);
                ts.ClientCertificates.Add(GetTandenCertificate_V6(businessID)); //<-- certificate handling          

                RegisterPatientRequestType rp = new RegisterPatientRequestType();
                // The table and its columns are created before the request, so any later return
                // that gets past the gate has them.
                responseDs.Tables.Add(new DataTable("ReceiptResponse"));
                responseDs.Tables["ReceiptResponse"].Columns.Add("RequestID", typeof(Guid));
                responseDs.Tables["ReceiptResponse"].Columns.Add("OrganizationNumber", typeof(string));

                rp.requestid = Guid.NewGuid().ToString();

                rp.surname = surname;
                rp.name = name;
                rp.birthdate = birthdate;
                rp.country = country;
                rp.foreignidentitynumber = PatientID;
                rp.organizationnumber = orgNo.Replace("-", "");
                rp.organizationnumber = rp.organizationnumber.Replace(" ", "");

                rp.shsinvokedinterface = RequestTypeShsinvokedinterface.RegisterPatient.ToString();
                rp.userid = strUserSSN.Replace("-", "");
                rp.vendorname = _vendorname;
                rp.productname = _productname;
                rp.versionnumber = _productVersion;

                rt = ts.FKTVRegisterPatient(rp);

                // An error response is kept and thrown after the try block, the same way as in the
                // check call.
                if (rt.GetType() == typeof(ErrorResponseType))
                {
                    oex = GetOpusException_V6((ErrorResponseType)rt, true);
                }

            }
            catch (Exception ex)
            {
                // Every failure inside the try block, including certificate errors, is mapped
                // through GetOpusException_V6.
                throw GetOpusException_V6(ex);
            }

            if (oex != null)
            {
                throw oex;
            }

            try
            {

                // Only a ReceiptType adds a row; any other non-error response gives back the table
                // with no rows.
                if (rt.GetType() == typeof(ReceiptType))
                {
                    r = (ReceiptType)rt;
                    DataRow reR = responseDs.Tables["ReceiptResponse"].NewRow();
                    // new Guid throws when the receipt's request ID is not in a GUID format.
                    reR["RequestID"] = new Guid(r.requestid);
                    reR["OrganizationNumber"] = r.organizationnumber;
                    responseDs.Tables["ReceiptResponse"].Rows.Add(reR);
                }

                return responseDs;
            }
            catch (Exception ex)
            {

                throw ex;
            }
        }

        /// <summary>
        /// Maps an exception by exact type: WebException becomes a network error, SoapException
        /// goes through the SOAP-specific overload, OpusException is passed through, and anything
        /// else is wrapped as ServerGeneral with its message.
        /// </summary>
        private OpusException GetOpusException_V6(Exception ex)
        {
            OpusException oex = null;

            if (ex.GetType() == typeof(WebException))
            {
                oex = new OpusException("An error occurred while trying to access the network.", OpusExceptionType.ServerGeneral, (WebException)ex);
            }
            else if (ex.GetType() == typeof(System.Web.Services.Protocols.SoapException))
            {
                oex = GetOpusException_V6((System.Web.Services.Protocols.SoapException)ex, true);
            }
            else if (ex.GetType() == typeof(OpusException))
            {
                oex = (OpusException)ex;
            }
            else
                oex = new OpusException(ex.Message, OpusExceptionType.ServerGeneral, ex);

            return oex;
        }
#endregion
    }
}
