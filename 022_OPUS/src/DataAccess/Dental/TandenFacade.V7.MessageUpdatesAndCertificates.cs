/*
 * Exposes dental claim, contract and record operations, plus certificate loading, on the partial
 * facade class. Most methods build a fresh TandenModifier carrying the facade's LoginInfo and
 * forward their arguments to it, so the persistence work happens there. Methods that take a
 * connection and transaction by ref join the caller's open transaction and leave commit, rollback
 * and closing to the caller. The two record-creation methods instead open their own connection and
 * transaction, and decide whether to commit or roll back from the record modifier's return value.
 * Certificate reading loads the stored certificate row, decrypts its password key and opens the
 * bytes as an X509Certificate2, either to report its subject and expiry or to return it for use.
 */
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
        /// <summary>
        /// No connection or transaction is passed in, so this update cannot join a caller's
        /// transaction; the patient ID and both record message values go to the modifier's V3
        /// update unchanged.
        /// </summary>
        public void UpdateSeFkPatientActorRecordMessage_V7(int patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost)
        {
            new TandenModifier { LoginInfo = LoginInfo }.UpdateSeFkPatientActorRecordMessage_V3(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }
        #endregion

        #region **** UpdateSeFkResponseMessage ****
        /// <summary>
        /// Sets the active flag of one claim message inside the caller's transaction; nothing is
        /// committed here, so the caller must commit or roll back afterwards.
        /// </summary>
        public void UpdateSeClaimMessageActive_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
        {
            new TandenModifier { LoginInfo = LoginInfo }.UpdateSeClaimMessageActive_V3(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }
        #endregion

        #region **** UpdateSeClaimMessageTreated ****
        /// <summary>
        /// Hands the changed DataSet to the modifier so the claim messages in it are marked treated
        /// within the caller's transaction.
        /// </summary>
        public void UpdateSeClaimMessageTreated_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            new TandenModifier { LoginInfo = LoginInfo }.UpdateSeClaimMessageTreated_V3(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }
        #endregion

        #region **** UpdateSeContractMessageTreated ****
        /// <summary>
        /// Marks the contract messages identified by the list as treated, using the caller's
        /// connection and transaction.
        /// </summary>
        public void UpdateSeContractMessageTreated_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate)
        {
            new TandenModifier { LoginInfo = LoginInfo }.UpdateSeContractMessageTreated_V3(ref sqlConn, ref sqlTransaction, idToUpdate);
        }
        #endregion

        #region **** UpdateSeClaimMessage ****
        /// <summary>
        /// Unlike the neighbouring methods, this forwards to the modifier's V7 save rather than a
        /// V3 method; resetTreatments is passed through unchanged.
        /// </summary>
        public void UpdateSeClaimMessage_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments)
        {
            new TandenModifier { LoginInfo = LoginInfo }.SaveSEClaimMessage_V7(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
        }
        #endregion

        #region **** UpdateSeFkPatientActor ****
        /// <summary>
        /// Saves the dental care contract rows held in the DataSet through the caller's connection
        /// and transaction.
        /// </summary>
        public void UpdateSeDentalcareContractMessage_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            new TandenModifier { LoginInfo = LoginInfo }.SaveSeDentalcareContractMessage_V3(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }
        #endregion

        #region **** UpdateSeClaimMessageCorrection ****
        /// <summary>
        /// Writes all correction fields of one claim message in a single call; setTreated is handed
        /// on with them, so the treated state can change in the same step.
        /// </summary>
        public void UpdateSeClaimMessageCorrection_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, short correctionType, bool setTreated)
        {
            new TandenModifier { LoginInfo = LoginInfo }.UpdateSeClaimMessageCorrection_V3(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
        }
        #endregion

        #region **** DeletePaymentSpecificationByID ****
        /// <summary>
        /// Returns the modifier's boolean result unchanged; no connection is passed, so the delete
        /// runs outside any caller transaction.
        /// </summary>
        public bool DeletePaymentSpecificationByID_V7(int SeFkResponseMessageID)
        {
            return new TandenModifier { LoginInfo = LoginInfo }.DeletePaymentSpecificationByID_V3(SeFkResponseMessageID);
        }
        #endregion

        #region **** DeleteDentalContractMesssageByID ****
        /// <summary>
        /// Same pattern as the payment specification delete: the boolean result comes straight from
        /// the modifier and no caller transaction is involved.
        /// </summary>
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
        /// <summary>
        /// Records the request GUIDs of handled response messages through the caller's transaction.
        /// </summary>
        public void SaveHandledFKResponseMessages_V7(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            new TandenModifier { LoginInfo = LoginInfo }.SaveHandledFKResponseMessages_V3(ref sqlConn, ref sqlTransaction, requestID);
        }
        #endregion

        #region **** CreateSeTVR2008StartTreatmentRecord ****
        public void CreateSeTVR2008StartTreatmentRecord_V7(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmStartTreatmentDate, string recordText, int codeX)
        {
            SqlTransaction sqlTransaction;
            // This method owns the connection and transaction; both are created before the try so
            // that the catch and finally blocks can use them.
            SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
            sqlConn.Open();
            sqlTransaction = sqlConn.BeginTransaction();

            try
            {
                // A nonzero result from the record modifier commits. Zero rolls back without
                // throwing, so a caller cannot tell from this method that nothing was saved.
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
                // Rolls back before rethrowing so a failed insert leaves no partial rows; the
                // finally block closes the connection on every path.
                sqlTransaction.Rollback();
                throw ex;
            }
            finally
            {
                sqlConn.Close();
            }
        }
        #endregion

        #region **** CreateSeTVR2008HighCostRecord ****
        /// <summary>
        /// Follows the same open, commit-on-nonzero, rollback and close pattern as the
        /// start-treatment method, for a record that also carries a reference date, a state and an
        /// amount.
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
            finally
            {
                sqlConn.Close();
            }
        }
        #endregion

        #region **** GetPatientIdentity ****






        #endregion

        #region **** GetCertificate/Info ****
        /// <summary>
        /// Any exception from the certificate fetch is swallowed here and turned into a null
        /// DataSet.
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
        /// Reads the first row of the Certificate table. Results come back through the ref
        /// parameters, and the method either returns true or throws; it never returns false.
        /// </summary>
        public bool GetCertificateInfo_V7(int businessActorID, string oganizationNo, ref string certExpireDate, ref string certificateInfo)
        {
            //Detta är den nyckel som används för att kryptera lösenordet
            string cryptoID = "CRYPTO_KEY_PLACEHOLDER";
            DataSet dsData = GetCertificate_V7(businessActorID);
            string decryptedPasswordKey = "";
            byte[] certBytes = null;

            // An empty Certificate table raises a data-not-found certificate exception that tells
            // the user to add a certificate to the active company's card.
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
                    // The stored key bytes are turned into a string with the system default
                    // encoding before decryption, so they must have been stored in that encoding.
                    string passwordKeyString = System.Text.Encoding.Default.GetString(passwordKey);
                    //Dekryptera nyckeln till lösenordet
                    decryptedPasswordKey = OPUS.Crypto.Blowfish.Decrypt(cryptoID, passwordKeyString);
                }
            }
            else
            {
                throw new OpusException("Certifikat saknas. Lägg in ett certifikat på det aktiva företagets registerkort.", OpusExceptionType.Certificate, OpusExceptionSubType.DataNotFound);
            }
            // Both the certificate bytes and a non-empty decrypted key are required. A DBNull
            // Certificate column or a DBNull PasswordKey column each lead to the
            // invalid-certificate exception.
            if (certBytes != null && decryptedPasswordKey.Length > 0)
            {
                // MachineKeySet places the private key in the machine key store rather than the
                // current user's profile.
                X509Certificate2 certx509 =
                    new X509Certificate2(
                        certBytes,
                        decryptedPasswordKey,
                        X509KeyStorageFlags.MachineKeySet);
                certExpireDate = certx509.GetExpirationDateString();
                certificateInfo = certx509.Subject;
                // Example: a subject of "CN=Clinic, O=Dental" first becomes "CN=Clinic\n
                // O=Dental", then "CN = Clinic\n O = Dental". The space after each comma stays at
                // the start of the following line.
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
        /// Runs the same loading steps as GetCertificateInfo_V7 but returns the certificate and
        /// adds two checks. The whole body runs under LockerV6, so concurrent callers load and open
        /// the certificate one at a time.
        /// </summary>
        public X509Certificate2 GetTandenCertificate_V7(int businessActorID)
        {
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
                    // The row's recorded database creation date must equal the current database's;
                    // otherwise the certificate is rejected as not created in this database. A
                    // DBNull in either column makes the cast throw instead.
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
                    // The expiry string is in local time and the current culture, and it is parsed
                    // back with the same culture. For example, an expiry one minute in the past
                    // throws, while one a day ahead returns the certificate.
                    DateTime expirationDate = DateTime.Parse(certx509.GetExpirationDateString());
                    if (expirationDate < DateTime.Now)
                    {
                        // The message shows the expiry date and time in short format and tells the
                        // user the certificate must be renewed by its issuer.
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


        #endregion

        #region **** TandenRegisterPatient ****
        #endregion
    }
}
