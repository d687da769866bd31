/*
 * Picks the identity number to send for a patient, loads and unlocks the business's client
 * certificate, and makes the V4 check-patient and register-patient web service calls. The typed
 * GetPatientIdentity_V4 overloads all delegate to the ItemChoiceType overload and only translate
 * its two-way result into their own generated enum. Both service calls first pass VerifyData_V4,
 * attach the certificate from GetTandenCertificate_V4, and fill request fields from _vendorname,
 * _productname and _productVersion. Request-phase errors are turned into OpusException, and a
 * successful response is mapped into a DataSet. Certificate loading is serialized through the
 * shared _locker_V4, and LoginInfo is handed to every fetcher and modifier.
 */
using System;
using System.Data;
using System.Linq;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography;
using System.Net;
using System.Net.Security;
using System.ServiceModel;
using System.Text;
using System.Data.SqlClient;
using OPUS.DataAccess;
using System.Data.SqlTypes;
using OPUS.BusinessLogic.Migrated.OPUS.Data.Dental;
using OPUS.DataAccess.Dental;
using System.Web.Services.Protocols;

using System.Security.Authentication;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        #region " Helper methodes (V4)"

        /// <summary>
        /// Formaterar  de identitetsnummer som skickas med i CheckPatientWebservice
        /// </summary>
        /// <param name="identityType1">Metoden kommer att sätta värdet i denna variabel beroende på vilket identitetsnummer som skall användas i förfrågan.</param>
        private string GetPatientIdentity_V4(int patientActorID, ref OPUS.DataAccess.Dental.TandenV4.ItemChoiceType1 identityType1, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            // Only a seed value: the core overload sets it to foreignidentitynumber before it
            // chooses a branch.
            OPUS.DataAccess.Dental.TandenV4.ItemChoiceType retIdentityType = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.foreignidentitynumber;

            string retVal = this.GetPatientIdentity_V4(patientActorID, ref retIdentityType, country, displayedPersonalNo, euCertificate, passportNo);

            // Two outcomes are mapped: foreignidentitynumber stays foreign, and any other result
            // becomes socialsecuritynumber in ItemChoiceType1. The overloads below repeat this
            // mapping for their own enums.
            if (retIdentityType == OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.foreignidentitynumber)
                identityType1 = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType1.foreignidentitynumber;
            else
                identityType1 = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType1.socialsecuritynumber;

            return retVal;
        }

        /// <summary>
        /// Formaterar  de identitetsnummer som skickas med i CheckPatientWebservice
        /// </summary>
        /// <param name="identityType2">Metoden kommer att sätta värdet i denna variabel beroende på vilket identitetsnummer som skall användas i förfrågan.</param>
        private string GetPatientIdentity_V4(int patientActorID, ref OPUS.DataAccess.Dental.TandenV4.ItemChoiceType2 identityType2, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenV4.ItemChoiceType retIdentityType = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.foreignidentitynumber;

            string retVal = this.GetPatientIdentity_V4(patientActorID, ref retIdentityType, country, displayedPersonalNo, euCertificate, passportNo);

            // Same two-way mapping as the ItemChoiceType1 overload, targeting ItemChoiceType2.
            if (retIdentityType == OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.foreignidentitynumber)
                identityType2 = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType2.foreignidentitynumber;
            else
                identityType2 = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType2.socialsecuritynumber;

            return retVal;
        }

        /// <summary>
        /// Formaterar  de identitetsnummer som skickas med i CheckPatientWebservice
        /// </summary>
        /// <param name="identityType3">Metoden kommer att sätta värdet i denna variabel beroende på vilket identitetsnummer som skall användas i förfrågan.</param>
        private string GetPatientIdentity_V4(int patientActorID, ref OPUS.DataAccess.Dental.TandenV4.ItemChoiceType3 identityType3, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenV4.ItemChoiceType retIdentityType = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.foreignidentitynumber;

            string retVal = this.GetPatientIdentity_V4(patientActorID, ref retIdentityType, country, displayedPersonalNo, euCertificate, passportNo);

            // Same two-way mapping, targeting ItemChoiceType3.
            if (retIdentityType == OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.foreignidentitynumber)
                identityType3 = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType3.foreignidentitynumber;
            else
                identityType3 = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType3.socialsecuritynumber;

            return retVal;
        }

        /// <summary>
        /// Formaterar  de identitetsnummer som skickas med i CheckPatientWebservice
        /// </summary>
        /// <param name="identityType4">Metoden kommer att sätta värdet i denna variabel beroende på vilket identitetsnummer som skall användas i förfrågan.</param>
        private string GetPatientIdentity_V4(int patientActorID, ref OPUS.DataAccess.Dental.TandenV4.ItemChoiceType4 identityType4, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenV4.ItemChoiceType retIdentityType = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.foreignidentitynumber;

            string retVal = this.GetPatientIdentity_V4(patientActorID, ref retIdentityType, country, displayedPersonalNo, euCertificate, passportNo);

            // Same two-way mapping, targeting ItemChoiceType4.
            if (retIdentityType == OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.foreignidentitynumber)
                identityType4 = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType4.foreignidentitynumber;
            else
                identityType4 = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType4.socialsecuritynumber;

            return retVal;
        }

        /// <summary>
        /// Formaterar  de identitetsnummer som skickas med i CheckPatientWebservice
        /// </summary>
        /// <param name="identityType5">Metoden kommer att sätta värdet i denna variabel beroende på vilket identitetsnummer som skall användas i förfrågan.</param>
        private string GetPatientIdentity_V4(int patientActorID, ref OPUS.DataAccess.Dental.TandenV4.ItemChoiceType5 identityType5, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenV4.ItemChoiceType retIdentityType = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.foreignidentitynumber;

            string retVal = this.GetPatientIdentity_V4(patientActorID, ref retIdentityType, country, displayedPersonalNo, euCertificate, passportNo);

            // Same two-way mapping, targeting ItemChoiceType5.
            if (retIdentityType == OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.foreignidentitynumber)
                identityType5 = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType5.foreignidentitynumber;
            else
                identityType5 = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType5.socialsecuritynumber;

            return retVal;
        }


        /// <summary>
        /// Formaterar  de identitetsnummer som skickas med i mste-FederatedPatientService
        /// </summary>
        /// <param name="identityType6">Metoden kommer att sätta värdet i denna variabel beroende på vilket identitetsnummer som skall användas i förfrågan.</param>
        private string GetPatientIdentity_V4(int patientActorID, ref OPUS.DataAccess.Dental.TandenV4.ItemChoiceType6 identityType6, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenV4.ItemChoiceType retIdentityType = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.foreignidentitynumber;

            string retVal = this.GetPatientIdentity_V4(patientActorID, ref retIdentityType, country, displayedPersonalNo, euCertificate, passportNo);

            // Same two-way mapping, targeting ItemChoiceType6.
            if (retIdentityType == OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.foreignidentitynumber)
                identityType6 = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType6.foreignidentitynumber;
            else
                identityType6 = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType6.socialsecuritynumber;

            return retVal;
        }


        /// <summary>
        /// Formaterar  de identitetsnummer som skickas med i mste-FederatedPatientService
        /// </summary>
        /// <param name="identityType7">Metoden kommer att sätta värdet i denna variabel beroende på vilket identitetsnummer som skall användas i förfrågan.</param>
        private string GetPatientIdentity_V4(int patientActorID, ref OPUS.DataAccess.Dental.TandenV4.ItemChoiceType7 identityType7, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenV4.ItemChoiceType retIdentityType = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.foreignidentitynumber;

            string retVal = this.GetPatientIdentity_V4(patientActorID, ref retIdentityType, country, displayedPersonalNo, euCertificate, passportNo);

            // Same two-way mapping, targeting ItemChoiceType7.
            if (retIdentityType == OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.foreignidentitynumber)
                identityType7 = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType7.foreignidentitynumber;
            else
                identityType7 = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType7.socialsecuritynumber;

            return retVal;
        }

        /// <summary>
        /// Formaterar  de identitetsnummer som skickas med i mste-FederatedPatientService
        /// </summary>
        /// <param name="identityType8">Metoden kommer att sätta värdet i denna variabel beroende på vilket identitetsnummer som skall användas i förfrågan.</param>
        private string GetPatientIdentity_V4(int patientActorID, ref OPUS.DataAccess.Dental.TandenV4.ItemChoiceType8 identityType8, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenV4.ItemChoiceType retIdentityType = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.foreignidentitynumber;

            string retVal = this.GetPatientIdentity_V4(patientActorID, ref retIdentityType, country, displayedPersonalNo, euCertificate, passportNo);

            // Same two-way mapping, targeting ItemChoiceType8.
            if (retIdentityType == OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.foreignidentitynumber)
                identityType8 = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType8.foreignidentitynumber;
            else
                identityType8 = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType8.socialsecuritynumber;

            return retVal;
        }

        /// <summary>
        /// Formaterar  de identitetsnummer som skickas med i mste-FederatedPatientService
        /// </summary>
        /// <param name="identityType9">Metoden kommer att sätta värdet i denna variabel beroende på vilket identitetsnummer som skall användas i förfrågan.</param>
        private string GetPatientIdentity_V4(int patientActorID, ref OPUS.DataAccess.Dental.TandenV4.ItemChoiceType9 identityType9, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            OPUS.DataAccess.Dental.TandenV4.ItemChoiceType retIdentityType = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.foreignidentitynumber;

            string retVal = this.GetPatientIdentity_V4(patientActorID, ref retIdentityType, country, displayedPersonalNo, euCertificate, passportNo);

            // Same two-way mapping, targeting ItemChoiceType9.
            if (retIdentityType == OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.foreignidentitynumber)
                identityType9 = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType9.foreignidentitynumber;
            else
                identityType9 = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType9.socialsecuritynumber;

            return retVal;
        }

        /// <summary>
        /// Core chooser that every typed overload and every service call goes through. It returns
        /// the identity string and reports through identityType whether it is a social security
        /// number or a foreign identity. The patientActorID argument is passed along but not read
        /// in the body.
        /// </summary>
        private string GetPatientIdentity_V4(int patientActorID, ref OPUS.DataAccess.Dental.TandenV4.ItemChoiceType identityType, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            try
            {
                // mste-CheckPatientService
                //  - adding 10 more different types of identity type to a webservice is not logical, they are the same data just different type
                //  use 1 type that support all types of service calls


                System.Text.RegularExpressions.Regex rx = new System.Text.RegularExpressions.Regex(@"^[0-9]+[-]?[0-9]+$");


                // Set before any branch, so every fallback below returns with the foreign tag;
                // only the personal-number branch changes it.
                identityType = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.foreignidentitynumber;

                // A blank country counts as Swedish. The pattern accepts digits with at most one
                // hyphen that has digits on both sides, so "123-456" matches while "-123" and
                // "12-3-4" do not. A number must pass both this pattern and IsSwedishSSNValid.
                if (country == "" || country == "SE")
                {
                    if (OPUS.General.Functions.IsSwedishSSNValid(displayedPersonalNo) && rx.IsMatch(displayedPersonalNo))
                    {
                        identityType = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.socialsecuritynumber;
                        // Hyphens are removed before sending: "123-456" goes out as "123456".
                        return displayedPersonalNo.Replace("-", "");
                    }
                    else if (euCertificate.Length > 0)
                        return euCertificate;
                    else
                        return passportNo;
                }
                else if (euCertificate.Length > 0)
                    return euCertificate;
                else
                    return passportNo;
            }
            catch
            {
                // Any exception, for example from reading .Length on a null euCertificate, gives
                // an empty identity while identityType stays foreignidentitynumber.
                return "";
            }
        }

        /// <summary>
        /// Validation callback that accepts a server certificate only when the SSL layer reported
        /// no policy errors. A name mismatch, a chain error or a missing certificate rejects it.
        /// </summary>
        private bool VerifyCertificate_V4(object sender, X509Certificate certificate, X509Chain chain, SslPolicyErrors sslPolicyErrors)
        {
            return sslPolicyErrors == SslPolicyErrors.None;
        }

        /// <summary>
        /// Any failure while fetching becomes a null return, so callers receive null instead of the
        /// fetch exception.
        /// </summary>
        private DataSet GetCertificate_V4(int businessActorID)
        {
            try
            {
                CertificateFetcher f = new CertificateFetcher() { LoginInfo = LoginInfo };

                return f.GetCertificateByBusinessActorID(businessActorID);
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Reads the stored certificate for display only. It returns true with the expiry text and
        /// a subject laid out one attribute per line. It throws OpusException when there is no row,
        /// or when the PFX bytes or the decrypted password are missing. Unlike
        /// GetTandenCertificate_V4, it does not check the database dates or whether the certificate
        /// has expired.
        /// </summary>
        public bool GetCertificateInfo_V4(int businessActorID, string oganizationNo, ref string certExpireDate, ref string certificateInfo)
        {
            // Key for decrypting the stored password key. GetTandenCertificate_V4 uses the same
            // value, so both must match the key that encrypted the PasswordKey column.
            string passKey = "<crypto-pass-key>";
            DataSet ds = GetCertificate_V4(businessActorID);
            string passwd = "";
            byte[] pfx = null;

            // Only the first Certificate row is read; any further rows are ignored.
            if (ds.Tables["Certificate"].Rows.Count > 0)
            {
                DataRow dr = ds.Tables["Certificate"].Rows[0];

                if (dr["Certificate"] != DBNull.Value)
                {
                    pfx = (byte[])dr["Certificate"];
                }

                if (dr["PasswordKey"] != DBNull.Value)
                {
                    byte[] hmm = (byte[])dr["PasswordKey"];
                    // The password bytes are turned into text with the machine's default code page
                    // before Blowfish decryption, so the result depends on that code page.
                    string pKey = System.Text.Encoding.Default.GetString(hmm);
                    passwd = OPUS.Crypto.Blowfish.Decrypt(passKey, pKey);
                }
            }
            else
            {
                throw new OPUS.General.OpusException("Certifikat saknas. Lägg in ett certifikat på det aktiva företagets registerkort.", OPUS.General.OpusExceptionType.Certificate, OPUS.General.OpusExceptionSubType.DataNotFound);
            }

            // Both the PFX bytes and a non-empty decrypted password are required; a DBNull in
            // either column ends in the invalid-certificate exception.
            if (pfx != null && passwd.Length > 0)
            {
                // MachineKeySet keeps the private key in the machine key store instead of the
                // current user's profile.
                X509Certificate2 cert = new X509Certificate2(pfx, passwd, X509KeyStorageFlags.MachineKeySet);

                certExpireDate = cert.GetExpirationDateString();
                certificateInfo = cert.Subject;
                // Example: "CN=A, O=B" becomes "CN=A\n O=B", and the next line turns it into "CN =
                // A\n O = B".
                certificateInfo = certificateInfo.Replace(",", "\n");
                certificateInfo = certificateInfo.Replace("=", " = ");

                return true;
            }
            else
            {
                throw new OPUS.General.OpusException("Certifikatet är ogiltigt. Kontrollera lösenordsnyckeln i firmakortet", OPUS.General.OpusExceptionType.Certificate);
            }
        }

        /// <summary>
        /// Returns the client certificate for the web calls. The work runs under _locker_V4, so
        /// concurrent callers load and open it one at a time. It adds two checks to the display
        /// path: the row's DatabaseCreationDate must equal sysDbCreationDate, and the certificate
        /// must not have expired.
        /// </summary>
        public X509Certificate2 GetTandenCertificate_V4(int businessActorID)
        {
            lock (_locker_V4)
            {
                string passKey = "<crypto-pass-key>";
                DataSet ds = GetCertificate_V4(businessActorID);
                string passwd = "";
                byte[] pfx = null;

                if (ds.Tables["Certificate"].Rows.Count > 0)
                {
                    DataRow dr = ds.Tables["Certificate"].Rows[0];

                    // Both columns are cast directly, so a DBNull in either throws
                    // InvalidCastException instead of this OpusException.
                    if ((DateTime)dr["DatabaseCreationDate"] != (DateTime)dr["sysDbCreationDate"])
                    {
                        throw new OPUS.General.OpusException("Certificatet är ogiltigt!\n(certifikatet är inte skapat i denna databas)", OPUS.General.OpusExceptionType.Certificate);
                    }

                    if (dr["Certificate"] != DBNull.Value)
                    {
                        pfx = (byte[])dr["Certificate"];
                    }

                    if (dr["PasswordKey"] != DBNull.Value)
                    {
                        byte[] hmm = (byte[])dr["PasswordKey"];
                        string pKey = System.Text.Encoding.Default.GetString(hmm);
                        passwd = OPUS.Crypto.Blowfish.Decrypt(passKey, pKey);
                    }
                }
                else
                {
                    throw new OPUS.General.OpusException("Certifikat saknas. Lägg in ett certifikat på det aktiva företagets registerkort.", OPUS.General.OpusExceptionType.Certificate, OPUS.General.OpusExceptionSubType.DataNotFound);
                }

                if (pfx != null && passwd.Length > 0)
                {
                    X509Certificate2 cert = new X509Certificate2(pfx, passwd, X509KeyStorageFlags.MachineKeySet);
                    // The expiry text is parsed back with the current culture and compared with
                    // local time, so a certificate that expires at 10:00 today is rejected from
                    // just after 10:00.
                    DateTime expireDateTime = DateTime.Parse(cert.GetExpirationDateString());

                    if (expireDateTime < DateTime.Now)
                    {
                        throw new OPUS.General.OpusException("\nFöretagets certifikat är inte längre giltigt,\noch måste förnyas av certifikatutfärdaren!\n\n(certifikat utgånget " + expireDateTime.ToShortDateString() + " " + expireDateTime.ToShortTimeString() + ")", OPUS.General.OpusExceptionType.Certificate);
                    }

                    // The caller adds the returned certificate to the service's
                    // ClientCertificates.
                    return cert;
                }
                else
                {
                    throw new OPUS.General.OpusException("Certifikatet är ogiltigt. Kontrollera lösenordsnyckeln i firmakortet", OPUS.General.OpusExceptionType.Certificate);
                }
            }
        }

        #endregion

        #region " Webservice calls (V4)"

        /// <summary>
        /// Checks a batch of patients. Each row of tableName is read through the given column
        /// names, resolved to an identity, and sent with override24 false, so the 24-hour cache
        /// still applies. Results are merged into one DataSet. A row that throws for any reason (a
        /// failed int cast, a service error, a certificate problem) is skipped and the loop moves
        /// on, so the result can hold fewer patients than the input.
        /// </summary>
        public virtual DataSet TandenCheckPatients_V4(string strUserSSN, int businessID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            int patientActorID;
            string country, displayedPersonalNo, euCertificate, passportNo, patientIdentity;
            OPUS.DataAccess.Dental.TandenV4.ItemChoiceType identityType;
            DataSet tmpDs = null;
            DataSet retDS = new DataSet();

            foreach (DataRow dr in ds.Tables[tableName].Rows)
            {
                try
                {
                    patientActorID = (int)dr[columnNamePatientActorID];
                    country = dr[columnNameCountry].ToString();
                    displayedPersonalNo = dr[columnNameDisplayedPersonalNo].ToString();
                    euCertificate = dr[columnNameEuCertificate].ToString();
                    passportNo = dr[columnNamePassportNo].ToString();

                    // Seed only; GetPatientIdentity_V4 overwrites it before the request is built.
                    identityType = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.socialsecuritynumber;
                    patientIdentity = GetPatientIdentity_V4(patientActorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

                    tmpDs = TandenCheckPatient_V4(strUserSSN, businessID, patientActorID, patientIdentity, identityType, orgNo, false);

                    // Merge adds tables and rows from each per-patient result; a result that
                    // stopped at VerifyData_V4 adds no rows.
                    retDS.Merge(tmpDs);
                }
                catch (Exception)
                {
                }
            }
            return retDS;
        }

        /// <summary>
        /// Convenience overload that resolves the identity from the raw patient fields, then
        /// delegates to the request-building overload with the caller's override24.
        /// </summary>
        public virtual DataSet TandenCheckPatient_V4(string strUserSSN, int businessID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCetrificate, string passportNumber, bool override24)
        {
            OPUS.DataAccess.Dental.TandenV4.ItemChoiceType identityType = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.socialsecuritynumber;
            string patientIdentity = GetPatientIdentity_V4(patientActorID, ref identityType, country, displayedPersonalNo, euCetrificate, passportNumber);

            return TandenCheckPatient_V4(strUserSSN, businessID, patientActorID, patientIdentity, identityType, orgNo, override24);
        }

        /// <summary>
        /// Runs one check-patient request. The steps are: verify data, attach the certificate, read
        /// external contracts and build the request. Then it either calls the service (stored check
        /// older than 24 hours, or override24 set) or returns the stored result. A successful
        /// response becomes one SeFKPatientActor row. Contract info is then updated or stored
        /// external contracts are deleted, and the row is saved through UpdateSeFkPatientActor_V3.
        /// </summary>
        public virtual DataSet TandenCheckPatient_V4(string strUserSSN, int businessID, int patientActorID, string patientIdentity, OPUS.DataAccess.Dental.TandenV4.ItemChoiceType identityType, string orgNo, bool override24)
        {
            DSSeTVR2008 retDS = new DSSeTVR2008();
            OPUS.DataAccess.Dental.TandenV4.TandenService ts = null;
            OPUS.DataAccess.Dental.TandenV4.CheckPatientRequest3Type cpr = null;
            OPUS.DataAccess.Dental.TandenV4.CheckPatientResponse3Type cprs = null;
            OPUS.DataAccess.Dental.TandenV4.ResponseType wsResponse = null;
            OPUS.General.OpusException opusException = null;
            DataSet externalDentalCareContracts = null;

            //
            // Check for informal payment mm
            //
            if (!VerifyData_V4(orgNo, strUserSSN, "33399699", "193801033907")) return retDS;


            // This fetcher supplies the external contracts, the last check date and the stored
            // patient result used by the 24-hour cache.
            TandenFetcher tf = new TandenFetcher() { LoginInfo = LoginInfo };

            try
            {

                ts = new OPUS.DataAccess.Dental.TandenV4.TandenService(UrlEndpoint, WSDefaultTimeout);
                cpr = new OPUS.DataAccess.Dental.TandenV4.CheckPatientRequest3Type();

                // The certificate is loaded first, so a missing, foreign-database or expired
                // certificate stops the call with its OpusException, which the catch below
                // rethrows unchanged.
                ts.ClientCertificates.Add(GetTandenCertificate_V4(businessID));

                // Read before the call so the no-subscription branch can tell whether the patient
                // still has stored external contracts.
                externalDentalCareContracts = tf.GetExternalClinicContractsByPatientID(patientActorID);

                cpr.ItemElementName = identityType;
                cpr.Item = patientIdentity;
                // Hyphens and spaces are removed: "12 34-56" is sent as "123456".
                cpr.organizationnumber = orgNo.Replace("-", "");
                cpr.organizationnumber = cpr.organizationnumber.Replace(" ", "");
                cpr.productname = _productname;
                cpr.requestid = Guid.NewGuid().ToString();
                cpr.userid = strUserSSN.Replace("-", "");
                cpr.vendorname = _vendorname;
                cpr.versionnumber = _productVersion;
                cpr.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV4.RequestTypeShsinvokedinterface.CheckPatientv3.ToString();
                // If the stored check date is within the last 24 hours and override24 is false,
                // the stored row is returned with no service call. Example: last checked at 08:00
                // yesterday and now 09:00 today, that date is older than now minus 24 hours, so
                // the service is called.
                if (tf.GetCheckPatientDate_V3(patientActorID) < DateTime.Now.AddHours(-24) || override24)
                {
                    wsResponse = ts.FKTVCheckPatientv4(cpr);
                }
                else
                { // No checking in Tanden now, use the 24-hoor limit.
                    return tf.GetSeFKPatientByActorID_V3(patientActorID);
                }

                // A null response or an ErrorResponseType is only recorded here. It is thrown
                // after the catch block, so the catch never re-wraps it.
                if (wsResponse == null)
                {
                    opusException = new OPUS.General.OpusException("The webservice returned null-value!", OPUS.General.OpusExceptionType.WebService);
                }
                else if (wsResponse.GetType() == typeof(OPUS.DataAccess.Dental.TandenV4.ErrorResponseType))
                {
                    opusException = GetOpusException_V4((OPUS.DataAccess.Dental.TandenV4.ErrorResponseType)wsResponse, true);
                }
            }
            catch (Exception ex)
            {
                // Exact type comparisons: subclasses of these exception types fall through to the
                // generic ServerGeneral wrapping.
                if (ex.GetType() == typeof(WebException))
                {
                    throw new OPUS.General.OpusException("An error occured while trying to access the network", OPUS.General.OpusExceptionType.ServerGeneral, ex);
                }
                else if (ex.GetType() == typeof(SoapException))
                {
                    // After this substitution, execution continues past the catch, and the
                    // substitute response goes through the same row-building code as a real one.
                    if (GetFirstErrorMessageCode_V4((SoapException)ex) == 221)
                    {
                        //Patient does not exist, but in order to not to throw an exception, the soap fault will be replaced with an empty response
                        wsResponse = GetEmptyPatientResponseType_V4(DateTime.Today, orgNo);
                    }
                    else
                    {
                        throw GetOpusException_V4((SoapException)ex, true);
                    }
                }
                else if (ex.GetType() == typeof(OPUS.General.OpusException))
                {
                    OPUS.General.OpusException oEx = (OPUS.General.OpusException)ex;
                    throw oEx;
                }
                else
                {
                    throw new OPUS.General.OpusException(ex.Message, OPUS.General.OpusExceptionType.ServerGeneral, ex);
                }
            }
            if (opusException != null)
                throw opusException;

            try
            {
                // An explicit cast, so any other ResponseType subclass throws
                // InvalidCastException, which the catch rethrows.
                cprs = (OPUS.DataAccess.Dental.TandenV4.CheckPatientResponse3Type)wsResponse;

                if (cprs != null)
                {
                    DSSeTVR2008.SeFKPatientActorRow row = (DSSeTVR2008.SeFKPatientActorRow)retDS.SeFKPatientActor.NewRow();

                    row.PatientActorID = patientActorID;
                    // Both record-message counters start at zero on the new row.
                    row.RecordMessageStartTreatment = 0;
                    row.RecordMessageHighCost = 0;
                    row.EligibilityStatus = cprs.eligble;

                    row.HighCostAmount = cprs.highcostdetails.amount;
                    row.HighCostEndDate = cprs.highcostdetails.enddate;
                    row.HighCostStartDate = cprs.highcostdetails.startdate;
                    row.LastCheckedDate = DateTime.Now;
                    row.LastTreatmentDate = cprs.highcostdetails.lasttreatmentdate;

                        // A requestid equal to the string form of Guid.Empty sets FKRegistered
                        // false; any other value, null included, sets it true.
                        if (cprs.requestid == Guid.Empty.ToString()) //"00000000-0000-0000-0000-000000000000"
                    {
                        row.FKRegistered = false;
                    }
                    else
                    {
                        row.FKRegistered = true;
                    }

                    row.Amount1 = 0;
                    row.Amount2 = 0;

                    // Default periods for both slots run from July 1 of the current year to June
                    // 30 of the next, even when today is before July. They stay in place for any
                    // slot the response does not fill.
                    row.StartDate1 = new DateTime(DateTime.Today.Year, 7, 1);
                    row.StartDate2 = new DateTime(DateTime.Today.Year, 7, 1);
                    row.EndDate1 = new DateTime(DateTime.Today.Year + 1, 6, 30);
                    row.EndDate2 = new DateTime(DateTime.Today.Year + 1, 6, 30);

                    // Both Used flags default to true for slots the response leaves empty.
                    row.Used1 = true;
                    row.Used2 = true;

                    if (cprs.atb != null)
                    {
                        var atbs = cprs.atb;
                        if (atbs.Length > 1) // it seems that the service will not always return atbs with first / second in kronologisk ordning.
                        {
                            DateTime earlier = atbs[0].startdate;
                            DateTime later = atbs[1].startdate;

                            int indexEarlier;
                            int indexLater;

                            // Only the first two entries are compared and used. If entry 0 starts
                            // after entry 1, entry 1 fills slot 1 and entry 0 fills slot 2. Equal
                            // start dates keep the array order.
                            if (earlier > later)
                            {
                                indexEarlier = 1;
                                indexLater = 0;
                            }
                            else
                            {
                                indexEarlier = 0;
                                indexLater = 1;
                            }

                            // An empty amount leaves the zero default. Otherwise Convert.ToDecimal
                            // parses the amount with the current culture, and a non-numeric value
                            // throws, which the catch rethrows.
                            if (atbs[indexEarlier].amount.Length > 0)
                            {
                                row.Amount1 = Convert.ToDecimal(atbs[indexEarlier].amount);
                            }
                            row.EndDate1 = atbs[indexEarlier].enddate;
                            row.StartDate1 = atbs[indexEarlier].startdate;
                            row.Used1 = atbs[indexEarlier].used;

                            if (atbs[indexLater].amount.Length > 0)
                            {
                                row.Amount2 = Convert.ToDecimal(atbs[indexLater].amount);
                            }
                            row.EndDate2 = atbs[indexLater].enddate;
                            row.StartDate2 = atbs[indexLater].startdate;
                            row.Used2 = atbs[indexLater].used;
                        }
                        else if (atbs.Length == 1)
                        {
                            // With a single entry only slot 1 is filled, and slot 2 keeps its
                            // defaults. An empty array skips both branches.
                            if (atbs[0].amount.Length > 0)
                            {
                                row.Amount1 = Convert.ToDecimal(atbs[0].amount);
                            }
                            row.EndDate1 = atbs[0].enddate;
                            row.StartDate1 = atbs[0].startdate;
                            row.Used1 = atbs[0].used;
                        }
                    }

                    if (cprs.stbamountavailable != null)
                    {
                        // When absent, StbAmountAvailable is left unset on the row.
                        row.StbAmountAvailable = Convert.ToDecimal(cprs.stbamountavailable);
                    }

                    // The modifier is created here because both the contract deletion and the
                    // final save below use it.
                    TandenModifier tm = new TandenModifier() { LoginInfo = LoginInfo };

                    if (cprs.preassessmentstb != null)
                    {
                        row.StbValidFrom = cprs.preassessmentstb.validfrom;
                        row.StbValidTo = cprs.preassessmentstb.validto;
                        row.PatientStbId = cprs.preassessmentstb.pastbid;
                    }

                    // The row is added before the save step, which only runs when the table holds
                    // rows.
                    retDS.SeFKPatientActor.Rows.Add(row);

                    // A subscription in the response drives the contract update. Without one, any
                    // external contracts read before the call lead to deletion of the patient's
                    // external contracts.
                    if (cprs.subscription != null)
                    {
                        //
                        // Update dental care contract info mm
                        //
                        UpdateDentalCareContractInfo_V4(cprs.subscription, patientActorID, cprs.organizationnumber);
                    }
                    else if (externalDentalCareContracts.Tables["SeDentalcareContract"].Rows.Count > 0) // No contract at Tanden 
                    {
                        //Patient is not in a dental contract in Tanden but had one earlier that hasen't expired
                        //We hsould remove it for now, unless clinic can resolve the confict manually!
                        tm.DeleteExternalDentalContractByPatient(patientActorID);
                    }
             
                    // The row is saved through TandenModifier, and retDS is replaced with the
                    // DataSet it returns; that DataSet is what the caller receives.
                    if (retDS.Tables.Contains("SeFkPatientActor") && retDS.Tables["SeFkPatientActor"].Rows.Count > 0)
                    {
                        // Update Tanden info mm
                        retDS = (DSSeTVR2008)tm.UpdateSeFkPatientActor_V3(retDS);
                    }
                }
                return retDS;
            }
            catch (Exception ex)
            {
                // Casting, parsing and save errors are rethrown as they are, without OpusException
                // wrapping.
                throw ex;
            }
        }

        /// <summary>
        /// Registers a patient with the service and returns a ReceiptResponse table. The identity
        /// is resolved the same way as in the check path and sent in the foreignidentitynumber
        /// field. Request-phase errors are wrapped as in TandenCheckPatient_V4, except that no SOAP
        /// fault code is turned into a normal response.
        /// </summary>
        public virtual DataSet TandenRegisterPatient_V4(int businessID, string strUserSSN, string orgNo, string country, int actorID, string surname, string name, DateTime birthdate, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            DataSet ds = new DataSet();
            OPUS.General.OpusException opusException = null;
            OPUS.DataAccess.Dental.TandenV4.ReceiptType r = null;
            OPUS.DataAccess.Dental.TandenV4.ResponseType response = null;

            //
            // Check for informal payment mm
            //
            if (!VerifyData_V4(orgNo, strUserSSN, "33399699", "193801033907")) return ds;

            try
            {
                OPUS.DataAccess.Dental.TandenV4.ItemChoiceType identityType = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.foreignidentitynumber;
                string patientIdentityNumber = GetPatientIdentity_V4(actorID, ref identityType, country, displayedPersonalNo, euCertificate, passportNo);

                OPUS.DataAccess.Dental.TandenV4.TandenService ts = new OPUS.DataAccess.Dental.TandenV4.TandenService(UrlEndpoint, WSDefaultTimeout);

                ts.ClientCertificates.Add(GetTandenCertificate_V4(businessID));

                OPUS.DataAccess.Dental.TandenV4.RegisterPatientRequestType rpr = new OPUS.DataAccess.Dental.TandenV4.RegisterPatientRequestType();

                // The result table exists before the call, so a response that is neither an error
                // nor a receipt still returns the empty ReceiptResponse table.
                ds.Tables.Add(new DataTable("ReceiptResponse"));
                ds.Tables["ReceiptResponse"].Columns.Add("RequestID", typeof(Guid));
                ds.Tables["ReceiptResponse"].Columns.Add("OrganizationNumber", typeof(string));

                rpr.requestid = Guid.NewGuid().ToString();
                rpr.surname = surname;
                rpr.name = name;
                rpr.birthdate = birthdate;
                rpr.country = country;
                rpr.foreignidentitynumber = patientIdentityNumber;
                rpr.organizationnumber = orgNo.Replace("-", "");
                rpr.organizationnumber = rpr.organizationnumber.Replace(" ", "");
                rpr.shsinvokedinterface = OPUS.DataAccess.Dental.TandenV4.RequestTypeShsinvokedinterface.RegisterPatient.ToString();
                rpr.userid = strUserSSN.Replace("-", "");
                rpr.vendorname = _vendorname;
                rpr.productname = _productname;
                rpr.versionnumber = _productVersion;

                response = ts.FKTVRegisterPatient(rpr);

                // The error response is recorded and thrown after the catch, so it reaches the
                // caller without being wrapped again.
                if (response.GetType() == typeof(OPUS.DataAccess.Dental.TandenV4.ErrorResponseType))
                {
                    opusException = GetOpusException_V4((OPUS.DataAccess.Dental.TandenV4.ErrorResponseType)response, true);
                }
            }
            catch (Exception ex)
            {
                // Every request-phase failure leaves this method as an OpusException, and
                // certificate OpusExceptions pass through unchanged.
                OPUS.General.OpusException oEx = null;
                if (ex.GetType() == typeof(WebException))
                {
                    oEx = new OPUS.General.OpusException("An error occured while trying to access the network", OPUS.General.OpusExceptionType.ServerGeneral, ex);
                }
                else if (ex.GetType() == typeof(SoapException))
                {
                    oEx = GetOpusException_V4((SoapException)ex, true);
                }
                else if (ex.GetType() == typeof(OPUS.General.OpusException))
                {
                    oEx = (OPUS.General.OpusException)ex;
                }
                else
                {
                    oEx = new OPUS.General.OpusException(ex.Message, OPUS.General.OpusExceptionType.ServerGeneral, ex);
                }
                throw oEx;
            }
            if (opusException != null)
                throw opusException;

            try
            {
                DataRow dr = null;

                // Only a ReceiptType adds a row; any other non-error response leaves the table
                // empty.
                if (response.GetType() == typeof(OPUS.DataAccess.Dental.TandenV4.ReceiptType))
                {
                    r = (OPUS.DataAccess.Dental.TandenV4.ReceiptType)response;
                    dr = ds.Tables["ReceiptResponse"].NewRow();
                    // new Guid(string) throws FormatException for a requestid that is not in Guid
                    // form, and the catch below rethrows it.
                    dr["RequestID"] = new Guid(r.requestid);
                    dr["OrganizationNumber"] = r.organizationnumber;
                    ds.Tables["ReceiptResponse"].Rows.Add(dr);
                }

                return ds;
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }

        #endregion
    }
}
