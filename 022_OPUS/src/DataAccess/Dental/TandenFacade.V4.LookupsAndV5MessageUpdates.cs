using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Security.Cryptography.X509Certificates;
using System.Web.Services.Protocols;
using System.Xml;
using System.Security.Cryptography;
using System.Text.RegularExpressions;
using System.Runtime.Caching;
using OPUS.DataAccess.Dental.TandenV5;
using OPUS.Main;
using OPUS.General;
using OPUS.Crypto;
using System.Net.Security;
using System.Data.SqlClient;
using System.Data;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        #region TandenFacadeV4
        #region Public methods
        /// <summary>
        /// Checks the contract status for a list of patients.  (Batch)
        /// Method also updates and createas dentalcarecontracts and notifications if statuses has been changed
        /// </summary>
        /// <param name="actors">List with patientActorID</param>
        /// <param name="businessID">The clinics actorID</param>
        /// <param name="orgNo"></param>
        /// <param name="userSSN"></param>
        /// <param name="alwaysCheck">If true then it always checks, if false then it checks if last check was two days ago (only when voucherstatus is not active)</param>
        public virtual void CheckPatients_V4(List<int> actors, int businessID, string userSSN, string orgNo, bool alwaysCheck)
        {
            // Each patient is checked on its own by TandenCheckPatient_V4, so a failure on one
            // patient stops the loop and the rest are not checked. The declared parameter order is
            // userSSN then orgNo, which differs from the order in the XML doc.
            TandenFetcher tandenFetcher = new TandenFetcher();
            tandenFetcher.LoginInfo = this.LoginInfo;
            OPUS.DataAccess.Dental.TandenV4.ItemChoiceType itemChoiceType;
            string identity;
            foreach (DataRow row in tandenFetcher.GetPatientFKSubmitInfo(actors).Tables["Patient"].Rows)
            {
                // The identity type is reset to socialsecuritynumber for each row, because
                // GetPatientIdentity_V4 receives it by ref and may change it.
                itemChoiceType = OPUS.DataAccess.Dental.TandenV4.ItemChoiceType.socialsecuritynumber;
                identity = GetPatientIdentity_V4(int.Parse(row["ActorID"].ToString()),
                                                                  ref itemChoiceType,
                                                                  row["Country"].ToString(),
                                                                  row["DisplayedPersonalNo"].ToString(),
                                                                  row["EuCertificateNo"].ToString(),
                                                                  row["PassportNo"].ToString());
                TandenCheckPatient_V4(userSSN, businessID, int.Parse(row["ActorID"].ToString()), identity, itemChoiceType, orgNo, alwaysCheck);
            }
        }

        public void UpdateAfterChangedEndDateOfDentalCareContract_V4(int actorID, int seDentalCareContractId, DateTime endDate)
        {
            // Rethrowing with "throw e" resets the exception's stack trace to this method.
            try
            {
                TandenModifier tandenModifier = new TandenModifier();
                tandenModifier.LoginInfo = this.LoginInfo;
                tandenModifier.UpdateAfterChangedEndDateOfDentalCareContract_V4(actorID, seDentalCareContractId, endDate);
            }
            catch (Exception e)
            {
                throw e;
            }
        }
        #region Fetch methods
        /// <summary>
        /// Fetch methodV4
        /// </summary>
        /// <param name="messageID">The unique (Integer) identifier for the SeFKResponseMessageID to be fetched.</param>
        /// <returns>All row from the row in the SeFKResponseMessage table with matching ID</returns>
        public virtual DataSet GetSeFKResponseMessageByID_V4(int messageID)
        {
            // All fetch wrappers below swallow every exception and return null (or -1, or an empty
            // DataSet). Callers must check for that value, because the cause of the failure is
            // lost.
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                return tandenFetcher.GetSeFKResponseMessageByID_V3(messageID);
            }
            catch (Exception e)
            {
                return null;
            }
        }
        /// <summary>
        /// Fetch methodV4
        /// </summary>
        /// <param name="actorID">The unique (Integer) identifier for the ActorID to be fetched.</param>
        /// <returns>All row from the row in the SeFKResponseMessage table with matching ID and the columns that not exists on the Patient table</returns>
        public virtual DataSet GetSeFKPatientByActorID_V4(int actorID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                return tandenFetcher.GetSeFKPatientByActorID_V3(actorID);
            }
            catch (Exception e)
            {
                return null;
            }
        }
        /// <summary>
        /// Fetch methodV4
        /// </summary>
        /// <param name="actorID">The unique (Integer) identifier for the ActorID to be fetched.</param>
        /// <returns>All row from the row in the SeFKResponseMessage table with matching ID and the columns that not exists on the Patient table</returns>
        public virtual DataSet GetSeDentalCareContractByActorID_V4(int actorID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                return tandenFetcher.GetSeDentalCareContractByActorID_V3(actorID);
            }
            catch (Exception e)
            {
                return null;
            }
        }
        /// <summary>
        /// Fetch methodV4
        /// </summary>
        /// <param name="actorID">The unique (Integer) identifier for the ActorID to be fetched.</param>
        /// <returns>All row from the row in the SeFKResponseMessage table with matching ID and the columns that not exists on the Patient table</returns>
        public virtual DataSet GetSeFKATBByActorID_V4(int actorID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                return tandenFetcher.GetSeFKATBByActorID_V3(actorID);
            }
            catch (Exception e)
            {
                return null;
            }
        }
        /// <summary>
        /// Fetch methodV4
        /// </summary>
        /// <param name="ds">DataSet with list of ActorIDs to be fetched.</param>
        /// <param name="PatientTableName">The name of the table with patientsActorIDs</param>
        /// <param name="patientPK">The name of the column with patientsActorIDs</param>
        /// <returns>All row from the row in the SeFKResponseMessage table with matching ID and the columns that not exists on the Patient table</returns>
        public virtual DataSet GetSeFKPatientByActors_V4(DataSet ds, string PatientTableName, string patientPK)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                return tandenFetcher.GetSeFKPatientByActors_V3(ds, PatientTableName, patientPK);
            }
            catch (Exception e)
            {
                return null;
            }
        }
        /// <summary>
        /// Fetch methodV4
        /// </summary>
        /// <param name="ID">The unique (Integer) identifier for the SeDentalcareContractID to be fetched.</param>
        /// <returns>All row from the row in the SeDentalCareContract table with matching ID</returns>
        public virtual DataSet GetSeDentalCareContractByID_V4(int ID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                return tandenFetcher.GetSeDentalCareContractByID_V3(ID);
            }
            catch (Exception e)
            {
                return null;
            }
        }
        /// <summary>
        /// Fetch methodV4
        /// </summary>
        /// <param name="seDentalCareContractId">SdDentalcareContractId</param>
        /// <param name="messageGuid">MessageRequestId</param>
        /// <returns>All rows from the row in the SeDentalCareContracts table with matching SeDentalCareContractId and MesseageRequestId</returns>
        public virtual DataSet GetSeDentalCareContractByIdAndMessageRequestId_V4(int seDentalCareContractId, Guid messageGuid)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                return tandenFetcher.GetSeDentalCareContractByIdAndMessageRequestId_V4(seDentalCareContractId, messageGuid);
            }
            catch (Exception e)
            {
                return null;
            }
        }
        /// <summary>
        /// Fetch methodV4
        /// </summary>
        /// <param name="businessID">The unique (Integer) identifier for the BusinessID to be fetched.</param>
        /// <returns>All row from the row in the SeDentalCareContract table where businessID matches</returns>
        public virtual DataSet GetSeDentalCareContractByBusiness_V4(int businessID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                return tandenFetcher.GetSeDentalCareContractByBusiness_V3(businessID);
            }
            catch (Exception e)
            {
                return null;
            }
        }
        /// <summary>
        /// Fetch methodV4
        /// </summary>
        /// <param name="fkActorID">the actorID of patient from the TVR2008 message.</param>
        /// <param name="ID">The list with TVR id (SeDentalCareContractID) to be fetched.</param>
        /// <returns>All row from the row in the SeDentalCareContract table with matching ID</returns>
        public DataSet GetDentalConractInfoByID_V4(int fkActorID, List<string> ID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                return tandenFetcher.GetDentalConractInfoByID_V3(fkActorID, ID);
            }
            catch (Exception e)
            {
                return null;
            }
        }
        /// <summary>
        /// Fetch methodV4
        /// </summary>
        /// <param name="fkActorID">the actorID of patient from the TVR2008 message.</param>
        /// <param name="claims">The list with TVR id (SeClaimId) to be fetched.</param>
        /// <returns>All row from the row in the SeClaimMessage table with matching ID</returns>
        public DataSet GetClaimInvoiceInfoByID_V4(int fkActorID, List<string> claims)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                return tandenFetcher.GetClaimInvoiceInfoByID_V3(fkActorID, claims);
            }
            catch (Exception e)
            {
                return null;
            }
        }
        /// <summary>
        /// Returns the faktID by seFkResponseMessageId
        /// </summary>
        /// <param name="SeFKResponseMessageID"></param>
        /// <returns>The integer with fakt ID</returns>
        public int GetFaktIDByFKResponseMessageID_V4(int SeFKResponseMessageID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = this.LoginInfo;
                return tandenFetcher.GetFaktIDByFKResponseMessageID_V3(SeFKResponseMessageID);
            }
            catch (Exception e)
            {
                // -1 means the lookup failed, which keeps it apart from any real ID the fetcher
                // returns.
                return -1;
            }
        }
        public DataSet GetCertificateList_V4()
        {
            try
            {
                CertificateFetcher f = new CertificateFetcher();
                f.LoginInfo = this.LoginInfo;
                return f.GetCertificateList();
            }
            catch
            {
                return null;
            }
        }
        #endregion
        #region Private methods
        #endregion
        #region Create methods
        /// <summary>
        /// Creates the statistical visit
        /// </summary>
        /// <param name="patinetID"></param>
        /// <param name="rid"></param>
        /// <param name="clinicID"></param>
        /// <param name="teethCount"></param>
        /// <param name="untreatedTeethCount"></param>
        /// <param name="cause"></param>
        /// <returns></returns>
        public int CreateStatisticalVisit_V4(int patinetID, int rid, string clinicID, int teethCount, int untreatedTeethCount, String cause)
        {
            // Returns how many statistical visits were created, which is one per distinct
            // treatment day. It returns 0 when the patient has no unhandled treatments.
            int visits = 0;
            StatisticalFetcher statFetcher = new StatisticalFetcher();
            DataTable dt = statFetcher.GetUnhandledTreatments(patinetID, rid);
            //If there is no treatments then return
            if (dt.Rows.Count == 0)
            {
                return visits;
            }

            //Loop here for every "unique treatment date" SE_Statistical_Visit.
            foreach (DateTime date in dt.AsEnumerable().Select(names => new { date = names.IsNull("BehDato") ? DateTime.Parse(names.Field<DateTime>("Dato").ToShortDateString()) : DateTime.Parse(names.Field<DateTime>("BehDato").ToShortDateString()) }).Distinct().Select(x => x.date).ToList())
            {
                visits++;
                // A new visit row is created for each day before its treatments are linked, so the
                // key from CreateSeStatisticalVisit is needed for the update below.
                StatisticalModifier statisticalModifier = new StatisticalModifier();
                int statVisitPk = statisticalModifier.CreateSeStatisticalVisit(
                   patinetID, clinicID, teethCount, untreatedTeethCount, date, cause);
                //x.date Is a Dtm of a visit and this SE_Statistical_visit reffers to first all treatments with that Dtm.
                foreach (DataRow row in dt.Rows)
                {
                    // If a row has neither date, rdate stays empty and never matches a day, so
                    // that row is left without a visit.
                    String rdate = "";
                    if (row["BehDato"] != null && row["BehDato"] != DBNull.Value)
                    {
                        rdate = DateTime.Parse(row["BehDato"].ToString()).ToShortDateString();
                    }
                    else if (row["Dato"] != null && row["Dato"] != DBNull.Value)
                    {
                        rdate = DateTime.Parse(row["Dato"].ToString()).ToShortDateString();
                    }
                    if (rdate.Equals(date.ToShortDateString()))
                    {
                        statisticalModifier.UpdateSeStatisticalVisitTreatment(
                            int.Parse(row["SeStatisticalVisitTreatmentsID"].ToString()),
                            statVisitPk);
                    }
                }

            }
            return visits;
        }
        /// <summary>
        /// Creates the statistical visit treatment
        /// </summary>
        /// <param name="patientID"></param>
        /// <param name="record_ID"></param>
        /// <param name="diagnosisCode"></param>
        /// <param name="treatmentCode"></param>
        /// <param name="tooth"></param>
        /// <param name="position"></param>
        public void CreateStatisticalVisitTreatment_V4(int patientID, int record_ID, String diagnosisCode, String treatmentCode, String tooth, String position)
        {
            StatisticalFetcher statFetcher = new StatisticalFetcher();
            // The treatment is attached to the patient's unsent visit for the day, if there is
            // one. When the lookup returns null, the treatment is created with no visit and can be
            // picked up later by CreateStatisticalVisit_V4.
            int? statVisitPk = statFetcher.GetUnSendStatisticalVisitByPatientAndDay(patientID);
            StatisticalModifier statModifier = new StatisticalModifier();
            statModifier.CreateSeStatisticalVisitTreatment(record_ID, statVisitPk, diagnosisCode, treatmentCode, tooth, position);
        }
        #endregion
        #region Update methods
        /// <summary>
        /// Update the row with specified patientID in the SeFKPatientActorRecordMessage()
        /// </summary>
        public void UpdateSeFkPatientActorRecordMessage_V5(int patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost)
        {
            TandenModifier tandenModifier = new TandenModifier();
            tandenModifier.LoginInfo = this.LoginInfo;
            tandenModifier.UpdateSeFkPatientActorRecordMessage_V3(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }

        /// <summary>
        /// The caller owns the connection and transaction and must commit or roll back. These V5
        /// wrappers only forward them to TandenModifier.
        /// </summary>
        public void UpdateSeClaimMessageActive_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
        {
            TandenModifier tandenModifier = new TandenModifier();
            tandenModifier.LoginInfo = this.LoginInfo;
            tandenModifier.UpdateSeClaimMessageActive_V3(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }
        /// <summary>
        /// Saves the "Treated" column in the SeClaimMessage table for all entries in the updatedDataSet.
        /// </summary>
        /// <param name="updatedDataSet">The DataSet with changed "Treated" columns.</param>
        public void UpdateSeClaimMessageTreated_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            TandenModifier tandenModifier = new TandenModifier();
            tandenModifier.LoginInfo = this.LoginInfo;
            tandenModifier.UpdateSeClaimMessageTreated_V3(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }
        /// <summary>
        /// Update the row with a message request ID in the SeDentalContractMessage()
        /// </summary>
        /// <param name="sqlConn">An SQL database connection</param>
        /// <param name="sqlTransaction">An tranaction</param>
        /// <param name="idToUpdate">The list of ID to set with a treated flag</param>
        public void UpdateSeContractMessageTreated_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int> idToUpdate)
        {
            TandenModifier tandenModifier = new TandenModifier();
            tandenModifier.LoginInfo = this.LoginInfo;
            tandenModifier.UpdateSeContractMessageTreated_V3(ref sqlConn, ref sqlTransaction, idToUpdate);
        }

        public void UpdateSeClaimMessage_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments)
        {
            TandenModifier tandenModifier = new TandenModifier();
            tandenModifier.LoginInfo = this.LoginInfo;
            tandenModifier.SaveSEClaimMessage_V3(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
        }

        public void UpdateSeDentalcareContractMessage_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            TandenModifier tandenModifier = new TandenModifier();
            tandenModifier.LoginInfo = this.LoginInfo;
            tandenModifier.SaveSeDentalcareContractMessage_V3(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        public void UpdateSeClaimMessageCorrection_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, short correctionType, bool setTreated)
        {
            TandenModifier tandenModifier = new TandenModifier();
            tandenModifier.LoginInfo = this.LoginInfo;
            tandenModifier.UpdateSeClaimMessageCorrection_V3(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);
        }
        #endregion
        #region Delete methods
        public bool DeletePaymentSpecificationByID_V5(int SeFkResponseMessageID)
        {
            TandenModifier mod = new TandenModifier();
            mod.LoginInfo = this.LoginInfo;
            return mod.DeletePaymentSpecificationByID_V3(SeFkResponseMessageID);
        }
        public bool DeleteDentalContractMesssageByID_V5(int SeDentalCareContractMessageID)
        {
            TandenModifier mod = new TandenModifier();
            mod.LoginInfo = this.LoginInfo;
            return mod.DeleteDentalContractMesssageByID_V3(SeDentalCareContractMessageID);
        }
        /// <summary>
        /// Sets the se_fkptentact 100 flag if all patients in the list have been deleted. 
        /// This function shall be called after all se_fkptentact has been deleted
        /// Checks if the ID is present in the journal table. If its not present in the journal
        /// table it sets the 100 field in to ow in se_fkpatient 
        /// </summary>
        /// <param name="ID">List of patientActorIDs that has been deleted</param>
        /// <returns></returns>
        public bool SetPatient100ByJournalID_V5(List<int> ID)
        {
            TandenModifier mod = new TandenModifier();
            mod.LoginInfo = this.LoginInfo;
            return mod.SetPatient100ByJournalID_V3(ID);
        }
        #endregion
        public bool UpdateClaimIDBySeClaimMessageID_V5(int SeClaimMessageID, string newClaimID)
        {
            TandenModifier mod = new TandenModifier();
            mod.LoginInfo = this.LoginInfo;
            return mod.UpdateClaimIDBySeClaimMessageID_V3(SeClaimMessageID, newClaimID);
        }
        public void SaveHandledFKResponseMessages_V5(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            TandenModifier tandenModifier = new TandenModifier();
            tandenModifier.LoginInfo = this.LoginInfo;
            tandenModifier.SaveHandledFKResponseMessages_V3(ref sqlConn, ref sqlTransaction, requestID);
        }
        #endregion
        #region Record and PaymentSpecification methods
        /// <summary>
        /// Creates the records in SeTVR2008StartTreatmentRecord.
        /// </summary>
        /// <param name="businessLicenseID">businessid for clinic</param>
        /// <param name="customerID">patientActorId</param>
        /// <param name="dtmStartTreatmentDate">datetime for start time of treatment</param>
        /// <param name="recordText">Text that goes in to JOUR-field in SeTVR2008StartTreatmentRecord</param>
        /// <param name="codeX">specificaiton of error</param>
        /// <returns></returns>
        public void CreateSeTVR2008StartTreatmentRecord_V5(int employeeLicenseID, int businessLicenseID, int customerID, int userID,
                DateTime dtmStartTreatmentDate, String recordText, int codeX)
        {
            // The record is created in its own transaction. A returned ID of 0 is treated as
            // failure and rolled back without an exception, so the caller is not told. The
            // connection is closed when the method ends.
            SqlTransaction transaction;
            SqlConnection conn = new SqlConnection(this.LoginInfo.ConnectionString);
            conn.Open();
            transaction = conn.BeginTransaction();
            try
            {
                RecordModifier m = new RecordModifier();
                m.LoginInfo = this.LoginInfo;
                int recordID = m.CreateSeTVR2008StartTreatmentRecord(ref conn, ref transaction, employeeLicenseID, businessLicenseID, customerID, userID,
                    dtmStartTreatmentDate, recordText, codeX);
                if (recordID != 0)
                {
                    transaction.Commit();
                }
                else
                {
                    transaction.Rollback();
                }
            }
            catch (Exception ex)
            {
                // Rolls back before rethrowing so a half-written record is not kept. "throw ex"
                // loses the original stack trace.
                transaction.Rollback();
                throw ex;
            }
            finally
            {
                conn.Close();
            }
        }
        /// <summary>
        /// Creates the records in SeTVR2008HighCostRecord.
        /// </summary>
        /// <param name="businessLicenseID">businessid for clinic</param>
        /// <param name="customerID">patientActorId</param>
        /// <param name="dtmCreateDate">datetime for createdate of record</param>
        /// <param name="dtmReferenceDate">date for error record</param>
        /// <param name="recordText">Text that goes in to JOUR-field in SeTVR2008HighCostRecord</param>
        /// <param name="codeX">specificaiton of error</param>
        /// <param name="state">status field</param>
        /// <param name="amount">Amount</param>
        /// <returns></returns>
        public void CreateSeTVR2008HighCostRecord_V5(int employeeLicenseID, int businessLicenseID, int customerID, int userID, DateTime dtmCreateDate,
                DateTime dtmReferenceDate, String recordText, String state, decimal amount, int codeX)
        {
            // Same commit-on-nonzero-ID, roll-back-on-zero rule as the start-treatment record. The
            // connection is closed when the method ends here too.
            SqlTransaction trans;
            SqlConnection conn = new SqlConnection(this.LoginInfo.ConnectionString);
            conn.Open();
            trans = conn.BeginTransaction();
            try
            {
                RecordModifier m = new RecordModifier();
                m.LoginInfo = this.LoginInfo;
                int recordID = m.CreateSeTVR2008HighCostRecord(ref conn, ref trans, employeeLicenseID, businessLicenseID, customerID, userID,
                  dtmCreateDate, dtmReferenceDate, recordText, state, amount, codeX);
                if (recordID != 0)
                {
                    trans.Commit();
                }
                else
                {
                    trans.Rollback();
                }
            }
            catch (Exception ex)
            {
                trans.Rollback();
                throw ex;
            }
            finally
            {
                conn.Close();
            }
        }
        #endregion

        #region Methods for determine offset

        /// <summary>
        /// Each typed overload maps the generated identity-choice enum of one service operation
        /// onto the shared ItemChoiceType result. Anything that is not foreignidentitynumber
        /// becomes socialsecuritynumber.
        /// </summary>
        private string GetPatientIdentity_V5(int patientActorID, ref ItemChoiceType1 identityType1, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType itemChoiceType = ItemChoiceType.foreignidentitynumber;
            string identity = GetPatientIdentity_V5(patientActorID, ref itemChoiceType, country, displayedPersonalNo, euCertificate, passportNo);
            if (itemChoiceType == ItemChoiceType.foreignidentitynumber)
            {
                identityType1 = ItemChoiceType1.foreignidentitynumber;
                return identity;
            }
            else
            {
                identityType1 = ItemChoiceType1.socialsecuritynumber;
                return identity;
            }
        }
        private string GetPatientIdentity_V5(int patientActorID, ref ItemChoiceType2 identityType2, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType itemChoiceType = ItemChoiceType.foreignidentitynumber;
            string identity = GetPatientIdentity_V5(patientActorID, ref itemChoiceType, country, displayedPersonalNo, euCertificate, passportNo);
            if (itemChoiceType == ItemChoiceType.foreignidentitynumber)
            {
                identityType2 = ItemChoiceType2.foreignidentitynumber;
                return identity;
            }
            else
            {
                identityType2 = ItemChoiceType2.socialsecuritynumber;
                return identity;
            }
        }
        private string GetPatientIdentity_V5(int patientActorID, ref ItemChoiceType3 identityType3, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType itemChoiceType = ItemChoiceType.foreignidentitynumber;
            string identity = GetPatientIdentity_V5(patientActorID, ref itemChoiceType, country, displayedPersonalNo, euCertificate, passportNo);
            if (itemChoiceType == ItemChoiceType.foreignidentitynumber)
            {
                identityType3 = ItemChoiceType3.foreignidentitynumber;
                return identity;
            }
            else
            {
                identityType3 = ItemChoiceType3.socialsecuritynumber;
                return identity;
            }
        }
        private string GetPatientIdentity_V5(int patientActorID, ref ItemChoiceType4 identityType4, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType itemChoiceType = ItemChoiceType.foreignidentitynumber;
            string identity = GetPatientIdentity_V5(patientActorID, ref itemChoiceType, country, displayedPersonalNo, euCertificate, passportNo);
            if (itemChoiceType == ItemChoiceType.foreignidentitynumber)
            {
                identityType4 = ItemChoiceType4.foreignidentitynumber;
                return identity;
            }
            else
            {
                identityType4 = ItemChoiceType4.socialsecuritynumber;
                return identity;
            }
        }
        private string GetPatientIdentity_V5(int patientActorID, ref ItemChoiceType5 identityType5, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType itemChoiceType = ItemChoiceType.foreignidentitynumber;
            string identity = GetPatientIdentity_V5(patientActorID, ref itemChoiceType, country, displayedPersonalNo, euCertificate, passportNo);
            if (itemChoiceType == ItemChoiceType.foreignidentitynumber)
            {
                identityType5 = ItemChoiceType5.foreignidentitynumber;
                return identity;
            }
            else
            {
                identityType5 = ItemChoiceType5.socialsecuritynumber;
                return identity;
            }
        }
        private string GetPatientIdentity_V5(int patientActorID, ref ItemChoiceType6 identityType6, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            ItemChoiceType itemChoiceType = ItemChoiceType.foreignidentitynumber;
            string identity = GetPatientIdentity_V5(patientActorID, ref itemChoiceType, country, displayedPersonalNo, euCertificate, passportNo);
            if (itemChoiceType == ItemChoiceType.foreignidentitynumber)
            {
                identityType6 = ItemChoiceType6.foreignidentitynumber;
                return identity;
            }
            else
            {
                identityType6 = ItemChoiceType6.socialsecuritynumber;
                return identity;
            }
        }
        /// <summary>
        /// Chooses the identity to send for a patient. A valid Swedish personal number, with digits
        /// and at most one hyphen, is sent with the hyphen removed and marked as
        /// socialsecuritynumber. Otherwise the EU certificate number is used, then the passport
        /// number, both marked foreignidentitynumber. For example, "19121212-1212" becomes
        /// "191212121212".
        /// </summary>
        private string GetPatientIdentity_V5(int patientActorID, ref ItemChoiceType identityType, string country, string displayedPersonalNo, string euCertificate, string passportNo)
        {
            try
            {
                Regex r = new Regex("^[0-9]+[-]?[0-9]+$");
                identityType = ItemChoiceType.foreignidentitynumber;
                // An empty country is treated as Swedish, so patients with no country set still
                // get the personal-number check.
                if (country == "" || country == "SE")
                {
                    if (Functions.IsSwedishSSNValid(displayedPersonalNo) && r.IsMatch(displayedPersonalNo))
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
                        // Passport number is the last fallback and may be empty, in which case an
                        // empty identity is sent as foreignidentitynumber.
                        return passportNo;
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
                // Any exception, such as a null argument, gives an empty identity. The type may
                // already have been set to foreignidentitynumber by then.
                return "";
            }
        }

        #endregion

        /// <summary>
        /// Accepts the server certificate only when TLS validation reported no policy errors at
        /// all.
        /// </summary>
        private bool VerifyCertificate_V5(object sender, X509Certificate certificate, X509Chain chain, SslPolicyErrors sslPolicyErrors)
        {
            return sslPolicyErrors == SslPolicyErrors.None;
        }
        /// <summary>
        /// Hämtar certifikatet på en actor.
        /// </summary>
        /// <param name="businessActorID">Actorns ActorID kolumn, obligatorisk.</param>
        /// <returns>Ett dataset med en rad om det finns ett certifikat, annars är datasetet tomt.</returns>
        private DataSet GetCertificate_V5(int businessActorID)
        {
            // Returns null on failure, which callers then dereference. A failed fetch therefore
            // shows up as a NullReferenceException rather than the "certificate missing" message.
            try
            {
                CertificateFetcher f = new CertificateFetcher();
                f.LoginInfo = this.LoginInfo;
                return f.GetCertificateByBusinessActorID(businessActorID);
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Fills the expiry date and a display form of the subject, with each RDN on its own line
        /// and spaces around "=". Unlike GetTandenCertificate_V5, it neither checks which database
        /// the certificate was created in nor whether it has expired.
        /// </summary>
        public bool GetCertificateInfo_V5(int businessActorID, string oganizationNo, ref string certExpireDate, ref string certificateInfo)
        {
            string key = "CERTIFICATE_PASSWORD_KEY_PLACEHOLDER";
            DataSet dsCert = GetCertificate_V5(businessActorID);
            string pwd = "";
            byte[] byteCert = null;

            if (dsCert.Tables["Certificate"].Rows.Count != 0)
            {
                DataRow r = dsCert.Tables["Certificate"].Rows[0];
                if (r["Certificate"] != DBNull.Value)
                {
                    byteCert = (byte[])r["Certificate"];
                }
                if (r["PasswordKey"] != DBNull.Value)
                {
                    byte[] byteresult = (byte[])r["PasswordKey"];
                    // The stored key bytes are turned into text with the machine's default ANSI
                    // code page before decryption, so reading and writing must use the same
                    // encoding.
                    string pwdEncoded = System.Text.Encoding.Default.GetString(byteresult);
                    pwd = Blowfish.Decrypt(key, pwdEncoded); //dencrypt password 
                }
            }
            else
            {
                throw new OpusException("Certifikat saknas. Lägg in ett certifikat på det aktiva företagets registerkort.", OpusExceptionType.Certificate, OpusExceptionSubType.DataNotFound);
            }

            // Both the certificate bytes and a non-empty decrypted password are required. Either
            // one missing is reported as an invalid certificate.
            if (byteCert != null && pwd.Length > 0)
            {
                // MachineKeySet puts the private key in the machine store, so loading works
                // without a loaded user profile, as in a service process.
                X509Certificate2 cert = new X509Certificate2(byteCert, pwd, X509KeyStorageFlags.MachineKeySet);

                certExpireDate = cert.GetExpirationDateString();
                certificateInfo = cert.Subject;
                certificateInfo = certificateInfo.Replace(",", "\n");
                certificateInfo = certificateInfo.Replace("=", " = ");
                return true;
            }
            else
            {
                throw new OpusException("Certifikatet är ogiltigt. Kontrollera lösenordsnyckeln i firmakortet.", OpusExceptionType.Certificate);
            }
        }

        public X509Certificate2 GetTandenCertificate_V5(int businessActorID)
        {
            // The lock serialises loading because MachineKeySet imports share the machine key
            // store.
            lock (LockerV5)
            {
                string key = "CERTIFICATE_PASSWORD_KEY_PLACEHOLDER";
                DataSet dsCert = GetCertificate_V5(businessActorID);
                string pwd = "";
                byte[] byteCert = null;

                if (dsCert.Tables["Certificate"].Rows.Count != 0)
                {
                    DataRow r = dsCert.Tables["Certificate"].Rows[0];
                    // Rejects a certificate row whose recorded database creation date differs from
                    // the current database's. This keeps a certificate copied in from another
                    // database from being used.
                    if ((DateTime)r["DatabaseCreationDate"] != (DateTime)r["sysDbCreationDate"])
                    {
                        throw new OpusException("Certifikatet är ogiltigt!\nCertifikatet är inte skapat i denna databas.", OpusExceptionType.Certificate);
                    }
                    if (r["Certificate"] != DBNull.Value)
                    {
                        byteCert = (byte[])r["Certificate"];
                    }
                    if (r["PasswordKey"] != DBNull.Value)
                    {
                        byte[] byteresult = (byte[])r["PasswordKey"];
                        string pwdEncoded = System.Text.Encoding.Default.GetString(byteresult);
                        pwd = Blowfish.Decrypt(key, pwdEncoded); //dencrypt password 
                    }
                }
                else
                {
                    throw new OpusException("Certifikat saknas. Lägg in ett certifikat på det aktiva företagets registerkort.", OpusExceptionType.Certificate, OpusExceptionSubType.DataNotFound);
                }

                if (byteCert != null && pwd.Length > 0)
                {
                    X509Certificate2 cert = new X509Certificate2(byteCert, pwd, X509KeyStorageFlags.MachineKeySet);
                    // The expiry string is formatted in local time under the current culture and
                    // parsed back the same way. A certificate that expires today is still accepted
                    // until its exact expiry time.
                    DateTime validDate = DateTime.Parse(cert.GetExpirationDateString());
                    if (validDate < DateTime.Now)
                    {
                        throw new OpusException("\nFöretagets certifikat är inte längre giltigt,\noch måste förnyas av certifikatutfärdaren!\n\n(certifikat utgånget " + validDate.ToShortDateString() + " " + validDate.ToShortTimeString() + ")", OpusExceptionType.Certificate);
                    }
                    return cert;
                }
                else
                {
                    throw new OpusException("Certifikatet är ogiltigt. Kontrollera lösenordsnyckeln i firmakortet.", OpusExceptionType.Certificate);
                }
            }
        }

        #endregion


        /// <summary>
        /// Checks every patient row and merges the returned DataSets into one. Any error on a row
        /// is swallowed, so that patient is simply missing from the result and no error is
        /// reported. The patient ID column must hold a boxed int, otherwise the cast fails and the
        /// row is skipped.
        /// </summary>
        public DataSet TandenCheckPatients_V5(string strUserSSN, int businessID, string orgNo, DataSet ds, string tableName,
            string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            int patientActorID;
            string country;
            string displayedPersonalNo;
            string euCertificateNo;
            string passportNo;
            ItemChoiceType readonlyIdentityType;
            string readonlyIdentity;
            DataSet ret_ds;

            DataSet ds_return = new DataSet();
            foreach (DataRow row in ds.Tables[tableName].Rows)
            {
                try
                {
                    patientActorID = (int)row[columnNamePatientActorID];
                    country = row[columnNameCountry].ToString();
                    displayedPersonalNo = row[columnNameDisplayedPersonalNo].ToString();
                    euCertificateNo = row[columnNameEuCertificate].ToString();
                    passportNo = row[columnNamePassportNo].ToString();
                    readonlyIdentityType = ItemChoiceType.socialsecuritynumber;
                    readonlyIdentity = GetPatientIdentity_V5(patientActorID, ref readonlyIdentityType, country, displayedPersonalNo, euCertificateNo, passportNo);
                    // alwaysCheck is passed as false, so the batch check depends on the
                    // checked-status rule in TandenCheckPatient_V5.
                    ret_ds = TandenCheckPatient_V5(strUserSSN, businessID, patientActorID, readonlyIdentity, readonlyIdentityType, orgNo, false);

                    ds_return.Merge(ret_ds);
                }
                catch (Exception)
                    {}
            }
            return ds_return;
        }
    }
}
