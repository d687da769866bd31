// The certificate members of TandenFacade (and their _locker field): the Navet lookup (NavetWebServiceWrapper,
// AnnouncementController) loads the clinic certificate through them.
using System;
using System.Data;
using System.Net.Security;
using System.Security.Cryptography.X509Certificates;
using OPUS.Data.Dental;

namespace OPUS.DataAccess.Dental {
    public partial class TandenFacade : Base {
        /// <summary>
        /// Static, so one lock object serves every TandenFacade instance; GetTandenCertificate_V2
        /// holds it across the whole fetch, decrypt and load, so concurrent callers load a clinic
        /// certificate one at a time.
        /// </summary>
        private static readonly object _locker = new object();

        /// <summary>
        /// Metod för att verifiera certifikat.
        /// </summary>
        /// <param name="sender">Object som är avsändaren</param>
        /// <param name="certificate">Certifikatet som används</param>
        /// <param name="chain">Certifikatkedjan</param>
        /// <param name="sslPolicyErrors">Ev SSL-policy fel</param>
        private bool VerifyCertificate_V2(object sender, X509Certificate certificate, X509Chain chain, SslPolicyErrors sslPolicyErrors) {
            // The signature fits RemoteCertificateValidationCallback, and a server certificate
            // passes only when the TLS stack reports no policy error, so a name mismatch, a
            // missing certificate or a chain error rejects it.
            return sslPolicyErrors == SslPolicyErrors.None;
        }
        
        /// <summary>
        /// Metoden hämtar klinikens certifikat från avtalsdatabasen
        /// </summary>
        /// <param name="businessActorID">ID för den aktuella klinikens </param>
        private DataSet GetCertificate_V2(int businessActorID) {
            try {
                // The fetcher runs under this facade's LoginInfo, and both public methods expect
                // its DataSet to hold a table named Certificate.
                CertificateFetcher fetcher = new CertificateFetcher {LoginInfo = this.LoginInfo};
                return fetcher.GetCertificateByBusinessActorID(businessActorID);
            } catch {
                return null;
            }
        }

        public bool GetCertificateInfo_V2(int businessActorID, string oganizationNo, ref string certExpireDate, ref string certificateInfo) {
            string encrKey = "YOUR_ENCRYPTION_KEY";
            DataSet ds = this.GetCertificate_V2(businessActorID);
            string certificatePassword = "";
            byte[] certificateByteArray = null;
            // Only the first Certificate row is read; with no row the active company has no
            // certificate, and that is reported as a Certificate exception with the DataNotFound
            // subtype.
            if (ds.Tables["Certificate"].Rows.Count != 0) {
                DataRow row = ds.Tables["Certificate"].Rows[0];

                if (row["Certificate"] != System.DBNull.Value)
                    certificateByteArray = (byte[])row["Certificate"];

                if (row["PasswordKey"] != System.DBNull.Value) {
                    byte[] encryptedCrt = (byte[])row["PasswordKey"];

                    // PasswordKey holds the encrypted password as bytes, which are turned into a
                    // string with the system default encoding before Blowfish decryption with
                    // encrKey gives the plain password.
                    string encryptedCrtString = System.Text.Encoding.Default.GetString(encryptedCrt);
                    certificatePassword = OPUS.Crypto.Blowfish.Decrypt(encrKey, encryptedCrtString);
                }
            } else {
                throw new OPUS.General.OpusException("Certifikat saknas. Lägg in ett certifikat på det aktiva företagets registerkort.",
                    OPUS.General.OpusExceptionType.Certificate, OPUS.General.OpusExceptionSubType.DataNotFound);
            }

            // Both the certificate bytes and a non-empty password are required; if either is
            // missing the invalid-certificate exception is thrown and the ref parameters keep
            // their incoming values.
            if (certificateByteArray != null && certificatePassword.Length > 0) {
                // MachineKeySet puts the private key in the local machine key store rather than
                // the current user's store.
                X509Certificate2 tempCert = new X509Certificate2(certificateByteArray, certificatePassword, X509KeyStorageFlags.MachineKeySet);

                certExpireDate = tempCert.GetExpirationDateString();
                certificateInfo = tempCert.Subject;
                // Each subject element goes on its own line with spaced equals signs: "CN=Klinik,
                // O=AB" becomes "CN = Klinik", then " O = AB" on the next line.
                certificateInfo = certificateInfo.Replace(",", "\n");
                certificateInfo = certificateInfo.Replace("=", " = ");

                return true;
            } else
                throw new OPUS.General.OpusException("Certifikatet är ogiltigt. Kontrollera lösenordsnyckeln i firmakortet", OPUS.General.OpusExceptionType.Certificate);
        }

        /// <summary>
        /// Metoden returnerar dentallekt- och försäkringskassans certifikat som ska användas för kontakt med reeltid-tjänsten
        /// </summary>
        public X509Certificate2 GetTandenCertificate_V2(int businessActorID) {
            lock (_locker) {
                    
                    string encrKey = "YOUR_ENCRYPTION_KEY";
                    DataSet ds = this.GetCertificate_V2(businessActorID);
                    string certificatePassword = "";
                    byte[] certificateByteArray = null;
                    if (ds.Tables["Certificate"].Rows.Count != 0) {
                        DataRow row = ds.Tables["Certificate"].Rows[0];
                        // The row carries the creation date of the database the certificate was
                        // stored in, and it must equal this database's sysDbCreationDate, so a row
                        // brought over from another database is refused; both columns are cast
                        // directly, so neither may be DBNull.
                        if ((DateTime)row["DatabaseCreationDate"] != (DateTime)row["sysDbCreationDate"]) {
                            throw new OPUS.General.OpusException("Certificatet är ogiltigt!\n(certifikatet är inte skapat i denna databas)", OPUS.General.OpusExceptionType.Certificate);
                        }
                        
                        if (row["Certificate"] != System.DBNull.Value)
                            certificateByteArray = (byte[])row["Certificate"];

                        if (row["PasswordKey"] != System.DBNull.Value) {
                            byte[] encryptedCrt = (byte[])row["PasswordKey"];
                            
                            string encryptedCrtString = System.Text.Encoding.Default.GetString(encryptedCrt);

                            certificatePassword = OPUS.Crypto.Blowfish.Decrypt(encrKey, encryptedCrtString);
                        }
                    } else {
                        throw new OPUS.General.OpusException("Certifikat saknas. Lägg in ett certifikat på det aktiva företagets registerkort.",
                            OPUS.General.OpusExceptionType.Certificate, OPUS.General.OpusExceptionSubType.DataNotFound);
                    }

                    if (certificateByteArray != null && certificatePassword.Length > 0) {
                        X509Certificate2 tempCert = new X509Certificate2(certificateByteArray, certificatePassword, X509KeyStorageFlags.MachineKeySet);
                        // GetExpirationDateString gives the local expiry time in the current
                        // culture's format, and DateTime.Parse reads it back in that same culture;
                        // if that moment is already past DateTime.Now, the exception names the
                        // expiry date and time.
                        DateTime tempExpireDateTime = DateTime.Parse(tempCert.GetExpirationDateString());
                        if (tempExpireDateTime < DateTime.Now) {
                            throw new OPUS.General.OpusException("\nFöretagets certifikat är inte längre giltigt,\noch måste förnyas av certifikatutfärdaren!\n\n" + "(certifikat utgånget " + tempExpireDateTime.ToShortDateString() + " " + tempExpireDateTime.ToShortTimeString() + ")", OPUS.General.OpusExceptionType.Certificate);

                        }

                        // The loaded certificate is handed to the caller, which owns it from here
                        // on.
                        return tempCert;
                    } else
                        throw new OPUS.General.OpusException("Certifikatet är ogiltigt. Kontrollera lösenordsnyckeln i firmakortet", OPUS.General.OpusExceptionType.Certificate);

                
            }
        } // GetTandenCertificate
    }
}
