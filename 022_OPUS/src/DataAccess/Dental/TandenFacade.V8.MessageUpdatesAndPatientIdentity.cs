/*
 * Groups a patient's unhandled treatment rows into statistical visits by calendar day, and adds
 * new treatment rows to today's unsent visit. Message, claim, contract, payment and patient
 * updates go to a freshly built modifier that receives this facade's LoginInfo. The two
 * record-creation methods own their connection and transaction: they commit only when the record
 * modifier returns non-zero, and roll back otherwise. Patient identity is resolved by one
 * ItemChoiceType-based method, which chooses a Swedish personal number, an EU certificate or a
 * passport number and fills a ForeignIdentityType; typed overloads map its choice onto their own
 * enum. The certificate methods load the business actor's stored certificate, decrypt its password
 * with Blowfish and open it as an X509Certificate2, and the patient-check methods resolve identity
 * before calling the full TandenCheckPatient_V8.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using OPUS.DataAccess.Dental.TandenV8;
namespace OPUS.DataAccess.Dental
{
    using Tanden = OPUS.DataAccess.Dental;
    using Database = OPUS.DataAccess.Dental;
    using Main = OPUS.Main;
    public partial class TandenFacade : Base
    {
        #region Create

        /// <summary>
        /// Statistical. Titta på alla behandlingsposter som ännu ej är grupperade i ett StatisticalVisit.
        /// Gruppera ihop alla behandlingsposter med samma datum.
        /// Skapa ett nytt StatisticalVisit med gruppens datum.
        /// Om ingen grupp hitta ska inget nytt StatisticalVisit skapas.
        /// Koppla alla grupperade poster till StatisticalVisit med relationen via SeStatisticalVisitTreatments.
        /// </summary>
        public int CreateStatisticalVisit_V7(int patinetID, int rid, string clinicID, int teethCount, int untreatedTeethCount, string cause)
        {
            // Counts the distinct days found, which is also the number of visits created. For
            // example, three rows spread over two different days give 2.
            int result = 0;
            Database.StatisticalFetcher statisticalFetcher = new Database.StatisticalFetcher();
            // Each row supplies BehDato, Dato and SeStatisticalVisitTreatmentsID, all three read
            // below.
            DataTable untreatedVisits = statisticalFetcher.GetUnhandledTreatments(patinetID, rid);
            // With no unhandled rows the method returns 0 without creating any visit.
            if (untreatedVisits.Rows.Count > 0)
            {
                // Takes BehDato when present, otherwise Dato, and drops the time by formatting as
                // a short date string and parsing it back. Distinct on the anonymous type compares
                // by value, so rows from the same day collapse into one entry.
                List<DateTime> statisticalDates = untreatedVisits.AsEnumerable().Select(names => new { date = names.IsNull("BehDato") ? DateTime.Parse(names.Field<DateTime>("Dato").ToShortDateString()) : DateTime.Parse(names.Field<DateTime>("BehDato").ToShortDateString()) }).Distinct().Select(x => x.date).ToList();
                foreach (DateTime statDate in statisticalDates)
                {
                    result++;
                    // A new modifier is created for each day; it creates the visit and re-links
                    // the rows for that day.
                    Database.StatisticalModifier stat = new Database.StatisticalModifier();
                    // The returned id is the new visit that this day's rows are attached to below.
                    int newStatC = stat.CreateSeStatisticalVisit(patinetID, clinicID, teethCount, untreatedTeethCount, statDate, cause);
                    // Every row is scanned once per day, so d days and n rows make d times n
                    // comparisons.
                    foreach (DataRow dr in untreatedVisits.Rows)
                    {
                        // When both date columns are null this stays empty, never equals a date
                        // string, and the row is left unlinked.
                        string visitDateTime = "";
                        if (dr["BehDato"] != DBNull.Value)
                        {
                            // Applies the same BehDato-before-Dato choice as the grouping above,
                            // so each row matches the day it contributed.
                            visitDateTime = DateTime.Parse(dr["BehDato"].ToString()).ToShortDateString();
                        }
                        else if (dr["Dato"] != DBNull.Value)
                        {
                            visitDateTime = DateTime.Parse(dr["Dato"].ToString()).ToShortDateString();
                        }

                        // Both sides are current-culture short date strings, so rows match
                        // whatever their time of day.
                        if (visitDateTime == statDate.ToShortDateString())
                        {
                            // Points the row's existing link record at the newly created visit
                            // instead of inserting a new record.
                            stat.UpdateSeStatisticalVisitTreatment(int.Parse(dr["SeStatisticalVisitTreatmentsID"].ToString()), newStatC);
                        }
                    }
                }
            }
            return result;
        }

        /// <summary>
        /// Kollar om det finns ett StatisticalVisit för aktuell patient och med dagens datum SeStatisticalVisit.SendDate=null.
        /// Skapa en ny rad i SeStatisticalVisitTreatments med id:t på StatisticalVisit i detta fall.
        /// </summary>
        public void CreateStatisticalVisitTreatment_V7(int patientID, int record_ID, string diagnosisCode, string treatmentCode, string tooth, string position)
        {
            // Holds the id of the patient's visit for today that has no send date yet, or null
            // when none is found.
            Database.StatisticalFetcher statisticalFetcher = new Database.StatisticalFetcher();
            int? seStatisticalVisitID = statisticalFetcher.GetUnSendStatisticalVisitByPatientAndDay(patientID);

            // The nullable visit id is passed on unchanged, so a null lookup result reaches the
            // insert as null.
            Database.StatisticalModifier stat = new Database.StatisticalModifier();
            //Skapa ny rad i SeStatisticalVisitTreatment
            stat.CreateSeStatisticalVisitTreatment(record_ID, seStatisticalVisitID, diagnosisCode, treatmentCode, tooth, position);
        }

        #endregion

        #region Update
        /// <summary>
        /// Uppdaterar SeFkPatientActorRecordMessage som befintlig om man satt en bit flagg att det finns brev.
        /// </summary>
        public void UpdateSeFkPatientActorRecordMessage_V8(int patientID, Main.RecordMessageType recordMessageStartTreatment, Main.RecordMessageType recordMessageHighCost)
        {
            // Each forwarding method builds its own TandenModifier and copies LoginInfo into it
            // before delegating; no modifier is shared between calls.
            Tanden.TandenModifier modifier = new Tanden.TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.UpdateSeFkPatientActorRecordMessage_V3(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }

        /// <summary>
        /// Uppdaterar SeClaimMessage kolumnen Active
        /// </summary>
        public void UpdateSeClaimMessageActive_V8(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
        {
            // Connection and transaction are passed by ref, so the caller owns them and decides on
            // commit or rollback. The modifier's writes join the caller's transaction.
            Tanden.TandenModifier modifier = new Tanden.TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.UpdateSeClaimMessageActive_V3(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }

        /// <summary>
        /// Uppdaterar SeClaimMessage kolumnen Treated setMessageAsTreated
        /// </summary>
        public void UpdateSeClaimMessageTreated_V8(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, System.Data.DataSet updatedDataSet)
        {
            // The dataset carries the claim message rows whose Treated state is to be saved.
            Tanden.TandenModifier modifier = new Tanden.TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.UpdateSeClaimMessageTreated_V3(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// Uppdaterar SeContractMessage kolumnen Treated
        /// </summary>
        public void UpdateSeContractMessageTreated_V8(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, List<int> idToUpdate)
        {
            // Every id in the list is forwarded in one call inside the caller's transaction.
            Tanden.TandenModifier modifier = new Tanden.TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.UpdateSeContractMessageTreated_V3(ref sqlConn, ref sqlTransaction, idToUpdate);
        }

        /// <summary>
        /// Sparar eventuella ändringar i SeClaimMessage.
        /// </summary>
        public void UpdateSeClaimMessage_V8(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, System.Data.DataSet updatedDataSet, bool resetTreatments)
        {
            // Unlike the neighbouring methods this delegates to SaveSEClaimMessage_V8, with
            // resetTreatments passed through.
            Tanden.TandenModifier modifier = new Tanden.TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.SaveSEClaimMessage_V8(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
        }

        /// <summary>
        /// Uppdaterar SeDentalcareContractMessage
        /// </summary>
        public void UpdateSeDentalcareContractMessage_V8(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, System.Data.DataSet updatedDataSet)
        {
            // Saves the changed rows of the dataset within the caller's transaction.
            Tanden.TandenModifier modifier = new Tanden.TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.SaveSeDentalcareContractMessage_V3(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }



        /// <summary>
        /// Sparar korrigering i SeClaimMessage.
        /// </summary>
        public void UpdateSeClaimMessageCorrection_V8(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, int seClaimMessageID, bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, short correctionType, bool setTreated)
        {
            // All correction values, including setTreated, are forwarded unchanged in one call.
            Tanden.TandenModifier modifier = new Tanden.TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.UpdateSeClaimMessageCorrection_V3(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
        }

        #endregion

        #region Delete
        /// <summary>
        /// Raderar post i tabellen SeDentalcarePaymentSpecification som har id som matchar SeFkResponseMessageID.
        /// </summary>
        /// <param name="SeFkResponseMessageID">Aktuellt id</param>
        /// <returns>True om raden raderas korrekt, false om raden ej raderas</returns>
        public bool DeletePaymentSpecificationByID_V8(int SeFkResponseMessageID)
        {
            // The modifier's true/false result is returned as is.
            Tanden.TandenModifier modifier = new Tanden.TandenModifier();
            modifier.LoginInfo = LoginInfo;
            return modifier.DeletePaymentSpecificationByID_V3(SeFkResponseMessageID);
        }

        /// <summary>
        /// Raderar post i tabellen SeDentalcareContractMessage som har id som matchar SeDentalCareContractMessageID.
        /// </summary>
        /// <param name="SeDentalCareContractMessageID">Aktuellt id på SeDentalcareContractMessage</param>
        /// <returns>True om raden raderas korrekt, false om raden ej raderas</returns>
        public bool DeleteDentalContractMesssageByID_V8(int SeDentalCareContractMessageID)
        {
            // Runs without a caller transaction, unlike the update methods above.
            Tanden.TandenModifier modifier = new Tanden.TandenModifier();
            modifier.LoginInfo = LoginInfo;
            return modifier.DeleteDentalContractMesssageByID_V3(SeDentalCareContractMessageID);
        }
        #endregion

        #region ?????
        /// <summary>
        /// Forwards the whole id list in one call and returns the modifier's result.
        /// </summary>
        public bool SetPatient100ByJournalID_V8(List<int> ID)
        {
            Tanden.TandenModifier modifier = new Tanden.TandenModifier();
            modifier.LoginInfo = LoginInfo;
            return modifier.SetPatient100ByJournalID_V3(ID);
        }

        /// <summary>
        /// Returns the modifier's result for the single-message update.
        /// </summary>
        public bool UpdateClaimIDBySeClaimMessageID_V8(int SeClaimMessageID, string newClaimID)
        {
            Tanden.TandenModifier modifier = new Tanden.TandenModifier();
            modifier.LoginInfo = LoginInfo;
            return modifier.UpdateClaimIDBySeClaimMessageID_V3(SeClaimMessageID, newClaimID);
        }
        #endregion
        #region List methods

        /// <summary>
        /// SaveHandledFKResponseMessages ändrar Treated=1 för varje id i listan requestID
        /// </summary>
        /// <param name="requestID">Lista med respektive FkResponseMessagesID som ska markeras Treated=1</param>
        public void SaveHandledFKResponseMessages_V8(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            // Each Guid in the list is forwarded within the caller's transaction.
            Tanden.TandenModifier modifier = new Tanden.TandenModifier();
            modifier.LoginInfo = LoginInfo;
            modifier.SaveHandledFKResponseMessages_V3(ref sqlConn, ref sqlTransaction, requestID);
        }
        #endregion

        #region SkapaRecord

        /// <summary>
        /// Skapar en ny post i journalen med angiven information.
        /// </summary>
        public void CreateSeTVR2008StartTreatmentRecord_V8(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmStartTreatmentDate, string recordText, int codeX)
        {
            // Opens a dedicated connection and starts a transaction on it, so this record is
            // committed independently of any other work.
            System.Data.SqlClient.SqlConnection sqlConn = new System.Data.SqlClient.SqlConnection(LoginInfo.ConnectionString);
            sqlConn.Open();
            System.Data.SqlClient.SqlTransaction sqlTransaction = sqlConn.BeginTransaction();

            try
            {
                RecordModifier modifier = new RecordModifier();
                modifier.LoginInfo = LoginInfo;
                // A non-zero result commits; zero rolls back. The method is void, so the caller
                // cannot tell which happened.
                if (modifier.CreateSeTVR2008StartTreatmentRecord(ref sqlConn, ref sqlTransaction, employeeLicenseID, businessLicenseID, customerID, userID, dtmStartTreatmentDate, recordText, codeX) != 0)
                {
                    sqlTransaction.Commit();
                }
                else
                {
                    sqlTransaction.Rollback();
                }
            }
            catch (Exception e)
            {
                // Undoes the partial insert before rethrowing to the caller.
                sqlTransaction.Rollback();
                throw e;
            }
            finally
            {
                // Disposes the transaction before the connection on every path, including after a
                // commit.
                sqlTransaction.Dispose();
                sqlConn.Dispose();
            }
        }

        /// <summary>
        /// Skapa ny TVR2008 post som motsvarar en poste för högkostnad i journalen.
        /// </summary>
        public void CreateSeTVR2008HighCostRecord_V8(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmCreateDate, DateTime dtmReferenceDate, string recordText, string state, decimal amount, int codeX)
        {
            // Uses the same open, commit on non-zero, rollback on zero or exception,
            // dispose-in-finally pattern as the start-treatment method above.
            System.Data.SqlClient.SqlConnection sqlConn = new System.Data.SqlClient.SqlConnection(LoginInfo.ConnectionString);
            sqlConn.Open();
            System.Data.SqlClient.SqlTransaction sqlTransaction = sqlConn.BeginTransaction();

            try
            {
                RecordModifier modifier = new RecordModifier();
                modifier.LoginInfo = LoginInfo;
                if (modifier.CreateSeTVR2008HighCostRecord(ref sqlConn, ref sqlTransaction, employeeLicenseID, businessLicenseID, customerID, userID, dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX) != 0)
                {
                    sqlTransaction.Commit();
                }
                else
                {
                    sqlTransaction.Rollback();
                }
            }
            catch (Exception e)
            {
                sqlTransaction.Rollback();
                throw e;
            }
            finally
            {
                sqlTransaction.Dispose();
                sqlConn.Dispose();
            }
        }
        #endregion
        #region Tanden functions
        /// <summary>
        /// Resolves identity through the ItemChoiceType overload and maps the kind it chose onto
        /// ItemChoiceType1.
        /// </summary>
        private string GetPatientIdentity_V8(int patientActorID, ref ItemChoiceType1 identityType1, ref ForeignIdentityType foreignIdentityType, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType tempIdentityType = ItemChoiceType.foreignidentitynumber;
            string identity = GetPatientIdentity_V8(patientActorID, ref tempIdentityType, ref  foreignIdentityType, country, displayedPersonalNo, euCertificate, passportNo);
            // Any value other than foreignidentitynumber maps to socialsecuritynumber; the core
            // method only ever sets these two.
            if (tempIdentityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType1 = ItemChoiceType1.foreignidentitynumber;
            }
            else
            {
                identityType1 = ItemChoiceType1.socialsecuritynumber;
            }
            return identity;
        }
        /// <summary>
        /// Applies the same mapping as the ItemChoiceType1 overload, targeting ItemChoiceType3.
        /// </summary>
        private string GetPatientIdentity_V8(int patientActorID, ref ItemChoiceType3 identityType3, ref ForeignIdentityType foreignIdentityType, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType tempIdentityType = ItemChoiceType.foreignidentitynumber;
            string identity = GetPatientIdentity_V8(patientActorID, ref tempIdentityType, ref  foreignIdentityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (tempIdentityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType3 = ItemChoiceType3.foreignidentitynumber;
            }
            else
            {
                identityType3 = ItemChoiceType3.socialsecuritynumber;
            }
            return identity;
        }

        /// <summary>
        /// Applies the same mapping, targeting ItemChoiceType4.
        /// </summary>
        private string GetPatientIdentity_V8(int patientActorID, ref ItemChoiceType4 identityType4, ref ForeignIdentityType foreignIdentityType, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType tempIdentityType = ItemChoiceType.foreignidentitynumber;
            string identity = GetPatientIdentity_V8(patientActorID, ref tempIdentityType, ref  foreignIdentityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (tempIdentityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType4 = ItemChoiceType4.foreignidentitynumber;
            }
            else
            {
                identityType4 = ItemChoiceType4.socialsecuritynumber;
            }
            return identity;
        }

        /// <summary>
        /// Applies the same mapping, targeting ItemChoiceType5.
        /// </summary>
        private string GetPatientIdentity_V8(int patientActorID, ref ItemChoiceType5 identityType5, ref ForeignIdentityType foreignIdentityType, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType tempIdentityType = ItemChoiceType.foreignidentitynumber;
            string identity = GetPatientIdentity_V8(patientActorID, ref tempIdentityType, ref  foreignIdentityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (tempIdentityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType5 = ItemChoiceType5.foreignidentitynumber;
            }
            else
            {
                identityType5 = ItemChoiceType5.socialsecuritynumber;
            }
            return identity;
        }

        /// <summary>
        /// Applies the same mapping, targeting ItemChoiceType6.
        /// </summary>
        private string GetPatientIdentity_V8(int patientActorID, ref ItemChoiceType6 identityType6, ref ForeignIdentityType foreignIdentityType, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType tempIdentityType = ItemChoiceType.foreignidentitynumber;
            string identity = GetPatientIdentity_V8(patientActorID, ref tempIdentityType, ref  foreignIdentityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (tempIdentityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType6 = ItemChoiceType6.foreignidentitynumber;
            }
            else
            {
                identityType6 = ItemChoiceType6.socialsecuritynumber;
            }
            return identity;
        }
        /// <summary>
        /// Applies the same mapping, targeting ItemChoiceType7.
        /// </summary>
        private string GetPatientIdentity_V8(int patientActorID, ref ItemChoiceType7 identityType7, ref ForeignIdentityType foreignIdentityType, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType tempIdentityType = ItemChoiceType.foreignidentitynumber;
            string identity = GetPatientIdentity_V8(patientActorID, ref tempIdentityType, ref  foreignIdentityType, country, displayedPersonalNo, euCertificate, passportNo);
            if (tempIdentityType == ItemChoiceType.foreignidentitynumber)
            {
                identityType7 = ItemChoiceType7.foreignidentitynumber;
            }
            else
            {
                identityType7 = ItemChoiceType7.socialsecuritynumber;
            }
            return identity;
        }

        /// <summary>
        /// Returns the identity string and reports through identityType which kind it is; for
        /// foreign identities it also fills foreignIdentityType. patientActorID is not read.
        /// </summary>
        private string GetPatientIdentity_V8(int patientActorID, ref ItemChoiceType identityType, ref ForeignIdentityType foreignIdentityType, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            try
            {
                // Accepts digits with at most one inner hyphen and at least two digits. For
                // example, "123456-7890" matches, while "12-34-56" and "-123" do not.
                System.Text.RegularExpressions.Regex regex = new System.Text.RegularExpressions.Regex(@"^[0-9]+[-]?[0-9]+$");

                // Set before any branch, so every path except the Swedish one, including the
                // catch, leaves foreignidentitynumber.
                identityType = ItemChoiceType.foreignidentitynumber;

                // Only an empty or "SE" country tries the Swedish number; any other country goes
                // straight to the foreign branches.
                if (country == "" || country == "SE")
                {
                    //Personnummer
                    if (OPUS.General.Functions.IsSwedishSSNValid(displayedPersonalNo) && regex.IsMatch(displayedPersonalNo))
                    {
                        identityType = ItemChoiceType.socialsecuritynumber;

                        // The hyphen is removed, so "123456-7890" is returned as "1234567890".
                        return displayedPersonalNo.Replace("-", "");
                    }
                }

                // Also reached when the country is SE but the number fails validation or the
                // pattern. A non-empty EU certificate takes precedence over the passport number.
                if (euCertificate.Length > 0)
                {
                    // The first eight characters of the displayed number must form a yyyyMMdd
                    // date. If the value is shorter or not a valid date, the exception lands in
                    // the catch and an empty identity is returned.
                    foreignIdentityType.birthdate = DateTime.ParseExact(displayedPersonalNo.Substring(0, 8), "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture);
                    foreignIdentityType.country = country;
                    foreignIdentityType.identitynumber = euCertificate;

                    return euCertificate;
                }
                else
                {
                    // The passport number is returned even when it is empty.
                    foreignIdentityType.birthdate = DateTime.ParseExact(displayedPersonalNo.Substring(0, 8), "yyyyMMdd", System.Globalization.CultureInfo.InvariantCulture);
                    foreignIdentityType.country = country;
                    foreignIdentityType.identitynumber = passportNo;

                    return passportNo;
                }
            }
            catch
            {
                // Any failure yields an empty identity; identityType stays foreignidentitynumber,
                // and foreignIdentityType may already be partly filled.
                return "";
            }
        }

        /// <summary>
        /// Swallows any exception from the fetch and returns null in its place.
        /// </summary>
        private DataSet GetCertificate_V8(int businessActorID)
        {
            try
            {
                Database.CertificateFetcher certificateFetcher = new Database.CertificateFetcher();
                certificateFetcher.LoginInfo = LoginInfo;
                return certificateFetcher.GetCertificateByBusinessActorID(businessActorID);
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Returns true on success and throws OpusException on every failure; it never returns
        /// false. The ref strings are set only on success.
        /// </summary>
        public bool GetCertificateInfo_V8(int businessActorID, string oganizationNo, ref string certExpireDate, ref string certificateInfo)
        {
            string passPhrase = "<PASSPHRASE_PLACEHOLDER>";
            DataSet certificateDs = GetCertificate_V8(businessActorID);
            string password = "";
            byte[] cert = null;
            // Only the first certificate row is used; an empty table throws the
            // missing-certificate exception.
            if (certificateDs.Tables["Certificate"].Rows.Count != 0)
            {
                DataRow dr = certificateDs.Tables["Certificate"].Rows[0];
                if (dr["Certificate"] != DBNull.Value)
                {
                    cert = (byte[])dr["Certificate"];
                }
                if (dr["PasswordKey"] != DBNull.Value)
                {
                    byte[] passWordKey = (byte[])dr["PasswordKey"];
                    // The stored key bytes are turned into a string with the system default
                    // encoding and then decrypted with the passphrase to obtain the certificate
                    // password.
                    string pwdk = System.Text.Encoding.Default.GetString(passWordKey);
                    password = OPUS.Crypto.Blowfish.Decrypt(passPhrase, pwdk);
                }
            }
            else
            {
                throw new OPUS.General.OpusException("Certifikat saknas. Lägg in ett certifikat på det aktiva företagets registerkort.", OPUS.General.OpusExceptionType.Certificate, OPUS.General.OpusExceptionSubType.DataNotFound);
            }

            // A missing certificate blob or an empty decrypted password both lead to the
            // invalid-certificate exception.
            if (cert != null && password.Length > 0)
            {
                // MachineKeySet puts the private key in the machine key store rather than the
                // current user's profile.
                System.Security.Cryptography.X509Certificates.X509Certificate2 certificate = new System.Security.Cryptography.X509Certificates.X509Certificate2(cert, password, System.Security.Cryptography.X509Certificates.X509KeyStorageFlags.MachineKeySet);

                certExpireDate = certificate.GetExpirationDateString();
                certificateInfo = certificate.Subject;
                // Puts each subject part on its own line and pads the equals signs. For example,
                // "CN=X, O=Y" becomes "CN = X\n O = Y".
                certificateInfo = certificateInfo.Replace(",", "\n");
                certificateInfo = certificateInfo.Replace("=", " = ");
                return true;
            }
            else
            {
                throw new OPUS.General.OpusException("Certifikatet är ogiltigt. Kontrollera lösenordsnyckeln i firmakortet.", OPUS.General.OpusExceptionType.Certificate);
            }
        }

        /// <summary>
        /// Holds LockerV6 across loading, decrypting, opening and checking the certificate, so
        /// concurrent callers run this one at a time.
        /// </summary>
        public System.Security.Cryptography.X509Certificates.X509Certificate2 GetTandenCertificate_V8(int businessActorID)
        {
            lock (LockerV6)
            {
                string passPhrase = "<PASSPHRASE_PLACEHOLDER>";
                DataSet certificateDs = GetCertificate_V8(businessActorID);
                string password = "";
                byte[] cert = null;
                if (certificateDs.Tables["Certificate"].Rows.Count != 0)
                {
                    DataRow dr = certificateDs.Tables["Certificate"].Rows[0];
                    // Both creation dates must be equal; a mismatch means the certificate row was
                    // not created in this database, and the method throws.
                    if ((DateTime)dr["DatabaseCreationDate"] != (DateTime)dr["sysDbCreationDate"])
                    {
                        throw new OPUS.General.OpusException("Certifikatet är ogiltigt!\nCertifikatet är inte skapat i denna databas.", OPUS.General.OpusExceptionType.Certificate);
                    }

                    if (dr["Certificate"] != DBNull.Value)
                    {
                        cert = (byte[])dr["Certificate"];
                    }
                    if (dr["PasswordKey"] != DBNull.Value)
                    {
                        byte[] passWordKey = (byte[])dr["PasswordKey"];
                        string pwdk = System.Text.Encoding.Default.GetString(passWordKey);
                        password = OPUS.Crypto.Blowfish.Decrypt(passPhrase, pwdk);
                    }
                }
                else
                {
                    throw new OPUS.General.OpusException("Certifikat saknas. Lägg in ett certifikat på det aktiva företagets registerkort.", OPUS.General.OpusExceptionType.Certificate, OPUS.General.OpusExceptionSubType.DataNotFound);
                }

                if (cert != null && password.Length > 0)
                {
                    System.Security.Cryptography.X509Certificates.X509Certificate2 certificate = new System.Security.Cryptography.X509Certificates.X509Certificate2(cert, password, System.Security.Cryptography.X509Certificates.X509KeyStorageFlags.MachineKeySet);

                    // The expiry string is parsed back in the current culture and compared with
                    // local now; an expired certificate throws, with its expiry date and time in
                    // the message.
                    DateTime expireDate = DateTime.Parse(certificate.GetExpirationDateString());
                    if (expireDate < DateTime.Now)
                    {
                        throw new OPUS.General.OpusException("\nFöretagets certifikat är inte längre giltigt,\noch måste förnyas av certifikatutfärdaren!\n\n(certifikat utgånget " + expireDate.ToShortDateString() + " " + expireDate.ToShortTimeString() + ")", OPUS.General.OpusExceptionType.Certificate);
                    }

                    // The caller receives the open certificate and is responsible for it from here
                    // on.
                    return certificate;
                }
                else
                {
                    throw new OPUS.General.OpusException("Certifikatet är ogiltigt. Kontrollera lösenordsnyckeln i firmakortet.", OPUS.General.OpusExceptionType.Certificate);
                }
            }
        }

        /// <summary>
        /// Reads each row of the named table using the caller-supplied column names, checks each
        /// patient, and merges all results into one dataset.
        /// </summary>
        public DataSet TandenCheckPatients_V8(string strUserSSN, int businessID, string clinicID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            DataSet resultDataSet = new DataSet();

            foreach (DataRow dr in ds.Tables[tableName].Rows)
            {
                // An exception in any row is swallowed and that patient is skipped, so the result
                // holds only the rows that succeeded.
                try
                {
                    int patientActorID = (int)dr[columnNamePatientActorID];
                    string country = dr[columnNameCountry].ToString();
                    string displayedPersonalNo = dr[columnNameDisplayedPersonalNo].ToString();
                    string euCertificate = dr[columnNameEuCertificate].ToString();
                    string passportNo = dr[columnNamePassportNo].ToString();


                    // This is only an initial value; the identity call overwrites it.
                    ItemChoiceType1 identityType1 = ItemChoiceType1.socialsecuritynumber;
                    ForeignIdentityType foreignIdentityType = new ForeignIdentityType();

                    string identity = GetPatientIdentity_V8(patientActorID, ref identityType1, ref foreignIdentityType, country, displayedPersonalNo, euCertificate, passportNo);

                    // The batch path always passes false for override24.
                    DataSet newResult = TandenCheckPatient_V8(strUserSSN, businessID, clinicID, patientActorID, identity, foreignIdentityType, identityType1, orgNo, false);

                    // Merge adds the tables and rows of each patient's result into the accumulated
                    // dataset.
                    resultDataSet.Merge(newResult);
                }
                catch (Exception)
                {
                }
            }
            // Comes back empty when the table has no rows or every row failed.
            return resultDataSet;
        }

        /// <summary>
        /// Single-patient form that takes raw identity fields and lets the caller choose
        /// override24.
        /// </summary>
        public DataSet TandenCheckPatient_V8(string strUserSSN, int businessID, string clinicID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCetrificate, string passportNumber, bool override24)
        {
            ItemChoiceType1 identityType1 = ItemChoiceType1.socialsecuritynumber;
            ForeignIdentityType foreignIdentityType = new ForeignIdentityType();

            // An empty identity, produced when resolution fails, is still passed on to the check.
            string identity = GetPatientIdentity_V8(patientActorID, ref identityType1, ref  foreignIdentityType, country, displayedPersonalNo, euCetrificate, passportNumber);

            // Argument order differs from this method's own: orgNo moves after identityType1 in
            // the inner call.
            return TandenCheckPatient_V8(strUserSSN, businessID, clinicID, patientActorID, identity, foreignIdentityType, identityType1, orgNo, override24);
        }

        

        #endregion
    }
}
