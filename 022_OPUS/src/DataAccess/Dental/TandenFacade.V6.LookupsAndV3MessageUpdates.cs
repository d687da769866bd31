/*
 * Dental (Tanden) data access spread over a partial class. Most public methods create a new
 * TandenFetcher, TandenModifier, CertificateFetcher or RecordModifier, give it this facade's
 * LoginInfo and pass the call on, often to a _V3 or _V4 method. Read wrappers turn any exception
 * into null, -1 or an empty DataSet. Update wrappers that take a SqlConnection and SqlTransaction
 * by ref leave commit and rollback to the caller, while the two TVR2008 record methods run their
 * own transaction. Certificate methods load the stored certificate and its decrypted password into
 * an X509Certificate2, and the statistical methods group unhandled treatments into one visit per
 * day.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using System.Web;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Web.Services.Description;
using System.Xml;
using System.Xml.Serialization;
using OPUS.Crypto;
using OPUS.General;
using OPUS.Main;
using System.Security.Policy;
using System.Security.Cryptography.X509Certificates;
using System.Text.RegularExpressions;
namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Reads the numeric error code from a SOAP fault's Detail. It scans the Detail children
        /// for an FK.TV.ErrorResponse node, walks that node's "error" children in order, and
        /// returns on the first "error-code" element that has a child node. Example:
        /// &lt;error&gt;&lt;error-code&gt;42&lt;/error-code&gt;&lt;/error&gt; gives 42, while a
        /// text of "X1" gives 0, and so does a fault with no matching elements. 0 therefore stands
        /// for both "no code" and "unparseable code".
        /// </summary>
        private int GetFirstErrorMessageCode_V6(SoapException errorResponse)
        {
            XmlNode errorNode = null;
            for (int i = 0; i < errorResponse.Detail.ChildNodes.Count; i++)
            {
                // There is no break, so when several children carry this name the last one is
                // used.
                if (errorResponse.Detail.ChildNodes[i].Name == "FK.TV.ErrorResponse")
                {
                    errorNode = errorResponse.Detail.ChildNodes[i];
                }
            }

            if (errorNode != null)
            {
                for (int j = 0; j < errorNode.ChildNodes.Count; j++)
                {
                    XmlNode childNode = errorNode.ChildNodes[j];
                    if (childNode.Name == "error")
                    {
                        for (int k = 0; k < childNode.ChildNodes.Count; k++)
                        {
                            XmlNode codeNode = childNode.ChildNodes[k];
                            // The method returns on the first error-code that has content, even if
                            // that content can't be parsed. Later error elements are then never
                            // examined.
                            if (codeNode.Name == "error-code" && codeNode.FirstChild != null)
                            {
                                string codeValue = codeNode.FirstChild.Value;
                                // FirstChild.Value is null when the first child is an element
                                // rather than text, so nested markup inside error-code yields 0.
                                if (codeValue == null)
                                {
                                    return 0;
                                }
                                // The IsInteger check comes before int.Parse, so non-numeric text
                                // returns 0 instead of reaching the parse.
                                if (OPUS.General.Functions.IsInteger(codeValue))
                                {
                                    return int.Parse(codeValue);
                                }
                                return 0;
                            }
                        }
                    }
                }
            }

            return 0;
        }


        /// <summary>
        /// Passes the arguments unchanged to the V4 modifier method. Unlike the read wrappers
        /// below, any exception is rethrown to the caller rather than turned into a return value.
        /// </summary>
        public void UpdateAfterChangedEndDateOfDentalCareContract_V6(int actorID, int seDentalCareContractId, DateTime endDate)
        {
            try
            {
                TandenModifier tandenModifier = new TandenModifier();
                tandenModifier.LoginInfo = LoginInfo;
                tandenModifier.UpdateAfterChangedEndDateOfDentalCareContract_V4(actorID, seDentalCareContractId, endDate);
            }
            catch (Exception ex)
            {
                throw ex;
            }
        }
        /// <summary>
        /// Read wrapper pattern shared by the methods below: a new fetcher per call is given this
        /// facade's LoginInfo, and any exception is caught and null returned. Callers must test for
        /// null before using the result as a DataSet.
        /// </summary>
        public DataSet GetSeFKResponseMessageByID_V6(int messageID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = LoginInfo;
                return tandenFetcher.GetSeFKResponseMessageByID_V3(messageID);
            }
            catch (Exception ex)
            {
                return null;
            }
        }



        public DataSet GetSeFKATBByActorID_V6(int actorID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = LoginInfo;
                return tandenFetcher.GetSeFKATBByActorID_V3(actorID);
            }
            catch (Exception ex)
            {
                return null;
            }
        }

        /// <summary>
        /// The DataSet, the name of its patient table and the patient key column name are forwarded
        /// unchanged to the V3 fetcher.
        /// </summary>
        public DataSet GetSeFKPatientByActors_V6(DataSet ds, string PatientTableName, string patientPK)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = LoginInfo;
                return tandenFetcher.GetSeFKPatientByActors_V3(ds, PatientTableName, patientPK);
            }
            catch (Exception ex)
            {
                return null;
            }
        }

        public DataSet CheckTVRRecord_V6(int seClaimMessageID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = LoginInfo;
                return tandenFetcher.CheckTVRRecord_V3(seClaimMessageID);
            }
            catch (Exception ex)
            {
                return null;
            }
        }
        
        public DataSet GetSeDentalCareContractByID_V6(int ID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = LoginInfo;
                return tandenFetcher.GetSeDentalCareContractByID_V3(ID);
            }
            catch (Exception ex)
            {
                return null;
            }
        }

        /// <summary>
        /// Targets the V4 fetcher method, which takes both the contract ID and the Guid of the
        /// message request.
        /// </summary>
        public DataSet GetSeDentalCareContractByIdAndMessageRequestId_V6(int seDentalCareContractId, Guid messageGuid)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = LoginInfo;
                return tandenFetcher.GetSeDentalCareContractByIdAndMessageRequestId_V4(seDentalCareContractId, messageGuid);
            }
            catch (Exception ex)
            {
                return null;
            }
        }

        public DataSet GetSeDentalCareContractByBusiness_V6(int businessID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = LoginInfo;
                return tandenFetcher.GetSeDentalCareContractByBusiness_V3(businessID);
            }
            catch (Exception ex)
            {
                return null;
            }
        }

        public DataSet CheckUniqueBusinessClinicID_V6(string clinicID, int businessID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = LoginInfo;
                return tandenFetcher.CheckUniqueBusinessClinicID_V3(clinicID, businessID);
            }
            catch (Exception ex)
            {
                return null;
            }
        }
        
        /// <summary>
        /// The list of IDs is forwarded as is, and a failure returns null like the other lookups.
        /// </summary>
        public DataSet GetDentalConractInfoByID_V6(int fkActorID, List<string> ID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = LoginInfo;
                return tandenFetcher.GetDentalConractInfoByID_V3(fkActorID, ID);
            }
            catch (Exception ex)
            {
                return null;
            }
        }
       

        public DataSet GetClaimInvoiceInfoByID_V6(int fkActorID, List<string> claims)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = LoginInfo;
                return tandenFetcher.GetClaimInvoiceInfoByID_V3(fkActorID, claims);
            }
            catch (Exception ex)
            {
                return null;
            }
        }

        /// <summary>
        /// Returns -1 on any exception, so callers must treat -1 as a failure rather than as an ID.
        /// </summary>
        public int GetFaktIDByFKResponseMessageID_V6(int SeFKResponseMessageID)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = LoginInfo;
                return tandenFetcher.GetFaktIDByFKResponseMessageID_V3(SeFKResponseMessageID);
            }
            catch (Exception ex)
            {
                return -1;
            }
        }

        /// <summary>
        /// Returns an empty DataSet on failure instead of null. Callers can then read it without a
        /// null check, but they can't tell a failure from a patient with no contracts.
        /// </summary>
        public DataSet GetDentalCareContractByPatientID_V6(int patientID, DentalCareContractCreationType type)
        {
            try
            {
                TandenFetcher tandenFetcher = new TandenFetcher();
                tandenFetcher.LoginInfo = LoginInfo;
                return tandenFetcher.GetSeDentalCareContractByPatientID_V3(patientID, type);
            }
            catch (Exception ex)
            {
                return new DataSet();
            }
        }

        /// <summary>
        /// Uses the same null-on-failure rule as the lookups above, but goes through the
        /// CertificateFetcher instead of the Tanden fetcher.
        /// </summary>
        public DataSet GetCertificateList_V6()
        {
            try
            {
                CertificateFetcher certificate = new CertificateFetcher();
                certificate.LoginInfo = LoginInfo;

                return certificate.GetCertificateList();
            }
            catch
            {
                return null;
            }
        }
        
        /// <summary>
        /// Checks the four identifiers in a fixed order: organisation number, user ID, clinic ID
        /// and dentist ID. The first one that is empty after trimming throws an OpusException of
        /// type Tanden, whose text is the shared errMsg prefix plus a note naming that field. The
        /// method never returns false: it either returns true or throws. A null argument fails in
        /// Trim with a NullReferenceException rather than an OpusException.
        /// </summary>
        private bool VerifyData_V6(string orgNr, string userID, string clinicID, string dentistID)
        {
            string errMsg = "Ett fel har inträffat som gör att ingen information kan skickas till Försäkringskassan!\n";

            if (orgNr.Trim() == "")
            {
                throw new OpusException(errMsg + "(Organisationsnummer måste anges i företagets registerkort)", OpusExceptionType.Tanden); ;
            }
            if (userID.Trim() == "")
            {
                throw new OpusException(errMsg + "(Opusanvändare saknar personnummer)", OpusExceptionType.Tanden);
            }
            if (clinicID.Trim() == "")
            {
                throw new OpusException(errMsg + "(Klinik ID måste anges för aktiv klinik)", OpusExceptionType.Tanden);
            }
            if (dentistID.Trim() == "")
            {
                throw new OpusException(errMsg + "(Personnummer för aktiv behandlare måste anges)", OpusExceptionType.Tanden);
            }

            return true;
        }

        /// <summary>
        /// Creates one statistical visit per distinct treatment day for the patient's unhandled
        /// treatments and returns how many visits were made. Each day's visit gets a new
        /// SeStatisticalVisitID, and every treatment row falling on that day is then linked to it.
        /// If there are no unhandled rows, no visit is created and 0 is returned.
        /// </summary>
        public int CreateStatisticalVisit_V6(int patinetID, int rid, string clinicID, int teethCount, int untreatedTeethCount, string cause)
        {
            int visitsCreated = 0;
            StatisticalFetcher sf = new StatisticalFetcher();
            // The returned rows carry BehDato and Dato dates plus the
            // SeStatisticalVisitTreatmentsID key used when linking below.
            DataTable dTableProcedures = sf.GetUnhandledTreatments(patinetID, rid);
            if (dTableProcedures.Rows.Count == 0)
            {
                //Inget besök skall registreras för statistik
                return visitsCreated;
            }

            //Find all distinct dates (BehDato==null ? Dato : BehDato)
            List<DateTime> datesFound = dTableProcedures.AsEnumerable()
                                                    .Select(names => new { date = names.IsNull("BehDato") ? DateTime.Parse(names.Field<DateTime>("Dato").ToShortDateString()) : DateTime.Parse(names.Field<DateTime>("BehDato").ToShortDateString()) })
                                                    .Distinct()
                                                    .Select(x => x.date)
                                                    .ToList();

            // The LINQ above takes BehDato when it is present and otherwise Dato, and drops the
            // time by parsing the short date string. Distinct then compares the anonymous values
            // by date. Example: rows at BehDato 3 May 10:00, BehDato 3 May 14:00 and Dato 4 May
            // (no BehDato) give two days, so two visits and a return value of 2.
            foreach (DateTime day in datesFound)
            {
                visitsCreated++;
                // A new StatisticalModifier is created for each day. The visit ID it returns is
                // used for the linking updates of that same day only.
                StatisticalModifier sm = new StatisticalModifier();
                //Create SeStatisticalVisitID for this day

                int seStatisticalVisitID = sm.CreateSeStatisticalVisit(patinetID, clinicID, teethCount, untreatedTeethCount, day, cause);

                //Update all SeStatisticalVisitTreatments for this day
                foreach (DataRow tr in dTableProcedures.Rows)
                {
                    // Rows are matched to the day by comparing short date strings, with the same
                    // BehDato-before-Dato choice as the grouping. A row with both dates null keeps
                    // the empty string, never equals a day and is left unlinked.
                    string date = "";
                    if (tr["BehDato"] != System.DBNull.Value)
                    {
                        date = DateTime.Parse(tr["BehDato"].ToString()).ToShortDateString();
                    }
                    else if (tr["Dato"] != System.DBNull.Value)
                    {
                        date = DateTime.Parse(tr["Dato"].ToString()).ToShortDateString();
                    }

                    if (date == day.ToShortDateString())
                    {
                        // Points this treatment row at the visit just created for its day.
                        sm.UpdateSeStatisticalVisitTreatment(int.Parse(tr["SeStatisticalVisitTreatmentsID"].ToString()), seStatisticalVisitID);
                    }
                }
            }

            return visitsCreated;
        }

        /// <summary>
        /// Records one treatment under the patient's unsent statistical visit. The looked-up visit
        /// ID is nullable, and a null is passed to the modifier unchanged.
        /// </summary>
        public void CreateStatisticalVisitTreatment_V6(int patientID, int record_ID, string diagnosisCode, string treatmentCode, string tooth, string position)
        {
            StatisticalFetcher sf = new StatisticalFetcher();
            Nullable<Int32> visitID = sf.GetUnSendStatisticalVisitByPatientAndDay(patientID);

            StatisticalModifier sm = new StatisticalModifier();
            sm.CreateSeStatisticalVisitTreatment(record_ID, visitID, diagnosisCode, treatmentCode, tooth, position);
        }


        /// <summary>
        /// This and the methods below are V3 pass-throughs to a new TandenModifier that carries
        /// this facade's LoginInfo. Exceptions are not caught here.
        /// </summary>
        public void UpdateSeFkPatientActorRecordMessage_V3(int patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost)
        {
            TandenModifier tCFM = new TandenModifier();
            tCFM.LoginInfo = LoginInfo;
            tCFM.UpdateSeFkPatientActorRecordMessage_V3(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }

        /// <summary>
        /// The connection and transaction belong to the caller and are passed by ref into the
        /// modifier. Nothing here commits, rolls back or closes, so the caller must finish the
        /// transaction and dispose of the connection.
        /// </summary>
        public void UpdateSeClaimMessageActive_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
        {
            TandenModifier tCFM = new TandenModifier();
            tCFM.LoginInfo = LoginInfo;
            tCFM.UpdateSeClaimMessageActive_V3(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }

        /// <summary>
        /// The updated DataSet goes to the modifier as is, inside the caller's transaction.
        /// </summary>
        public void UpdateSeClaimMessageTreated_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            TandenModifier tCFM = new TandenModifier();
            tCFM.LoginInfo = LoginInfo;
            tCFM.UpdateSeClaimMessageTreated_V3(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// Marks every contract message in idToUpdate as treated within the caller's transaction.
        /// </summary>
        public void UpdateSeContractMessageTreated_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<int>idToUpdate)
        {
            TandenModifier tCFM = new TandenModifier();
            tCFM.LoginInfo = LoginInfo;
            tCFM.UpdateSeContractMessageTreated_V3(ref sqlConn, ref sqlTransaction, idToUpdate);
        }

        /// <summary>
        /// Maps onto SaveSEClaimMessage_V3, with resetTreatments forwarded unchanged.
        /// </summary>
        public void UpdateSeClaimMessage_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet, bool resetTreatments)
        {
            TandenModifier tCFM = new TandenModifier();
            tCFM.LoginInfo = LoginInfo;
            tCFM.SaveSEClaimMessage_V3(ref sqlConn, ref sqlTransaction, updatedDataSet, resetTreatments);
        }

        /// <summary>
        /// Maps onto SaveSeDentalcareContractMessage_V3 within the caller's transaction.
        /// </summary>
        public void UpdateSeDentalcareContractMessage_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            TandenModifier tCFM = new TandenModifier();
            tCFM.LoginInfo = LoginInfo;
            tCFM.SaveSeDentalcareContractMessage_V3(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// All correction fields are forwarded together in one modifier call, so they change within
        /// the same caller-owned transaction.
        /// </summary>
        public void UpdateSeClaimMessageCorrection_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int seClaimMessageID, bool correctionAuto, decimal correctionAmount, int correctionPATDR_ID, int correctionFKDR_ID, short correctionType, bool setTreated)
        {
            TandenModifier tm = new TandenModifier();
            tm.LoginInfo = LoginInfo;
            tm.UpdateSeClaimMessageCorrection_V3(ref sqlConn, ref sqlTransaction, seClaimMessageID, correctionAuto, correctionAmount, correctionPATDR_ID, correctionFKDR_ID, correctionType, setTreated);

        }

        /// <summary>
        /// Unlike the ref wrappers, these take no transaction and return the modifier's bool result
        /// directly.
        /// </summary>
        public bool DeletePaymentSpecificationByID_V3(int SeFkResponseMessageID)
        {
            TandenModifier tm = new TandenModifier();
            tm.LoginInfo = LoginInfo;
            return tm.DeletePaymentSpecificationByID_V3(SeFkResponseMessageID);
        }

        public bool DeleteDentalContractMesssageByID_V3(int SeDentalCareContractMessageID)
        {
            TandenModifier tm = new TandenModifier();
            tm.LoginInfo = LoginInfo;
            return tm.DeleteDentalContractMesssageByID_V3(SeDentalCareContractMessageID);
        }
        
        /// <summary>
        /// Forwards the whole list of journal IDs in one call and returns the modifier's bool.
        /// </summary>
        public bool SetPatient100ByJournalID_V3(List<int> ID)
        {
            TandenModifier tm = new TandenModifier();
            tm.LoginInfo = LoginInfo;
            return tm.SetPatient100ByJournalID_V3(ID);
        }
        /// <summary>
        /// Replaces the claim ID stored on one claim message and returns the modifier's bool.
        /// </summary>
        public bool UpdateClaimIDBySeClaimMessageID_V3(int SeClaimMessageID, string newClaimID)
        {
            TandenModifier tm = new TandenModifier();
            tm.LoginInfo = LoginInfo;
            return tm.UpdateClaimIDBySeClaimMessageID_V3(SeClaimMessageID,newClaimID);
        }

        /// <summary>
        /// Declared virtual, so a subclass can replace how handled response messages, keyed by
        /// request Guid, are saved within the caller's transaction.
        /// </summary>
        public virtual void SaveHandledFKResponseMessages_V3(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            TandenModifier tm = new TandenModifier();
            tm.LoginInfo = LoginInfo;
            tm.SaveHandledFKResponseMessages_V3(ref sqlConn, ref sqlTransaction, requestID);
        }

        /// <summary>
        /// Opens its own connection and transaction for one start-treatment record. It commits when
        /// the RecordModifier returns a nonzero result and rolls back otherwise.
        /// </summary>
        public void CreateSeTVR2008StartTreatmentRecord_V3(int employeeLicenseID
                                                            , int businessLicenseID
                                                            , int customerID
                                                            , int userID
                                                            , DateTime dtmStartTreatmentDate
                                                            , string recordText
                                                            , int codeX)
        {
            SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
            sqlConn.Open();
            SqlTransaction sqlTransaction = sqlConn.BeginTransaction();

            RecordModifier rm = new RecordModifier();
            rm.LoginInfo = LoginInfo;

            try
            {
                int result = rm.CreateSeTVR2008StartTreatmentRecord(ref sqlConn
                                            , ref sqlTransaction
                                            , employeeLicenseID
                                            , businessLicenseID
                                            , customerID
                                            , userID
                                            , dtmStartTreatmentDate
                                            , recordText
                                            , codeX);
                // A zero result rolls the work back but the method still returns normally, so
                // callers can't tell a rollback from a commit.
                if (result == 0)
                {
                    sqlTransaction.Rollback();
                }
                else
                {
                    sqlTransaction.Commit();
                }
            }
            catch (Exception ex)
            {
                // Rolling back before rethrowing leaves no partial rows. The finally block then
                // closes the connection whether the method commits, rolls back or throws.
                sqlTransaction.Rollback();
                throw ex;
            }
            finally
            {
                sqlConn.Close();
            }
        }

        /// <summary>
        /// Follows the same transaction pattern as the start-treatment record, with a reference
        /// date, state and amount added to the arguments.
        /// </summary>
        public void CreateSeTVR2008HighCostRecord_V3(int employeeLicenseID
                                                    , int businessLicenseID
                                                    , int customerID
                                                    , int userID
                                                    , DateTime dtmCreateDate
                                                    , DateTime dtmReferenceDate
                                                    , string recordText
                                                    , string state
                                                    , decimal amount
                                                    , int codeX)
        {
            SqlConnection sqlConn = new SqlConnection(LoginInfo.ConnectionString);
            sqlConn.Open();
            SqlTransaction sqlTransaction = sqlConn.BeginTransaction();

            RecordModifier rm = new RecordModifier();
            rm.LoginInfo = LoginInfo;

            try
            {
                int result = rm.CreateSeTVR2008HighCostRecord(ref sqlConn
                                            , ref sqlTransaction
                                            , employeeLicenseID
                                            , businessLicenseID
                                            , customerID
                                            , userID
                                            , dtmCreateDate
                                            , dtmReferenceDate
                                            , recordText
                                            , state
                                            , amount
                                            , codeX);
                // As above, a zero result rolls back without any error reaching the caller.
                if (result == 0)
                {
                    sqlTransaction.Rollback();
                }
                else
                {
                    sqlTransaction.Commit();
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

        #region



        





        


        /// <summary>
        /// Has the RemoteCertificateValidationCallback signature. The remote certificate is
        /// accepted only when sslPolicyErrors is None, so a name mismatch, a chain error or a
        /// missing certificate all return false.
        /// </summary>
        private bool VerifyCertificate_V3(object sender, System.Security.Cryptography.X509Certificates.X509Certificate
            certificate, System.Security.Cryptography.X509Certificates.X509Chain chain, System.Net.Security.SslPolicyErrors
            sslPolicyErrors)
        {
            return sslPolicyErrors == System.Net.Security.SslPolicyErrors.None;
        }

        /// <summary>
        /// Fetches the stored certificate row set for a business actor, returning null on any
        /// exception.
        /// </summary>
        private DataSet GetCertificate_V3(int businessActorID)
        {
            try
            {
                CertificateFetcher certificate = new CertificateFetcher();
                certificate.LoginInfo = LoginInfo;

                return certificate.GetCertificateByBusinessActorID(businessActorID);
            }
            catch
            {
                return null;
            }
        }

        /// <summary>
        /// Loads the business actor's certificate and reports its expiry string and subject through
        /// the ref parameters. It returns true on success and throws an OpusException when no row
        /// exists or when the certificate bytes or password are missing. Unlike
        /// GetTandenCertificate_V3, it does not check database origin or expiry, so it can show an
        /// expired certificate.
        /// </summary>
        public bool GetCertificateInfo_V3(int businessActorID, string oganizationNo, ref string certExpireDate, ref string certificateInfo)
        {
            // This key is passed to Blowfish.Decrypt for the stored password key, so it must match
            // the key that was used when the password key was encrypted.
            string chryptoID = "CRYPTO_KEY_PLACEHOLDER";

            DataSet ds = GetCertificate_V3(businessActorID);

            string tempKey = "";
            byte[] certData = null;

            // Only the first Certificate row is read. An empty table throws an exception with
            // subtype DataNotFound.
            if (ds.Tables["Certificate"].Rows.Count != 0)
            {
                DataRow dr = ds.Tables["Certificate"].Rows[0];

                if (dr["Certificate"] != System.DBNull.Value)
                {
                    certData = (byte[])dr["Certificate"];
                }

                if (dr["PasswordKey"] != System.DBNull.Value)
                {
                    byte[] encryptedKey = (byte[])dr["PasswordKey"];
                    // The stored bytes are turned into a string with Encoding.Default before
                    // decryption, so the string handed to Blowfish depends on the process's
                    // default code page.
                    string strEncryptedKey = System.Text.Encoding.Default.GetString(encryptedKey);
                    tempKey = Blowfish.Decrypt(chryptoID, strEncryptedKey);

                }
            }
            else
            {
                throw new OpusException("Certifikat saknas. Lägg in ett certifikat på det aktiva företagets registerkort.", OpusExceptionType.Certificate, OpusExceptionSubType.DataNotFound);
            }

            // Both the certificate bytes and a non-empty decrypted password are required. A null
            // column or an empty decryption result leads to the "invalid certificate" exception.
            if (certData != null && tempKey.Length > 0)
            {
                // MachineKeySet puts the private key in the machine key store rather than the user
                // profile, which is needed when the process runs without a loaded user profile, as
                // under IIS.
                X509Certificate2 transportCertificate = new X509Certificate2(certData, tempKey, X509KeyStorageFlags.MachineKeySet);

                certExpireDate = transportCertificate.GetExpirationDateString();

                certificateInfo = transportCertificate.Subject;

                // Example: the Subject "CN=Clinic, O=Firm" becomes "CN = Clinic\n O = Firm", with
                // one attribute per line and spaced equals signs.
                certificateInfo = certificateInfo.Replace(",", "\n");
                certificateInfo = certificateInfo.Replace("=", " = ");

                return true;
            }
            else
            {
                throw new OpusException("Certifikatet är ogiltigt. Kontrollera lösenordsnyckeln i firmakortet", OpusExceptionType.Certificate);
            }
        }

        

        /// <summary>
        /// Returns the business actor's certificate with its private key. Before returning, it
        /// checks that the row came from this database and that the certificate has not yet
        /// expired. Each failure throws an OpusException of type Certificate.
        /// </summary>
        public System.Security.Cryptography.X509Certificates.X509Certificate2 GetTandenCertificate_V3(int businessActorID)
        {
            // The lock is held for the whole load, so calls that lock _locker_V3 run one at a
            // time.
            lock (_locker_V3)
            {

                string chryptoID = "CRYPTO_KEY_PLACEHOLDER";
                DataSet ds = GetCertificate_V3(businessActorID);

                string tempKey = "";
                byte[] certData = null;

                if (ds.Tables["Certificate"].Rows.Count != 0)
                {
                    DataRow dr = ds.Tables["Certificate"].Rows[0];

                    // The row holds the creation date of the database it was saved in. If that
                    // differs from the current database's creation date, the certificate was
                    // copied from another database and is refused before any decryption.
                    if ((DateTime)dr["DatabaseCreationDate"] != (DateTime)dr["sysDbCreationDate"])
                    {
                        throw new OpusException("Certificatet är ogiltigt!\n(certifikatet är inte skapat i denna databas)", OpusExceptionType.Certificate);
                    }
                    if (dr["Certificate"] != System.DBNull.Value)
                    {
                        certData = (byte[])dr["Certificate"];
                    }

                    if (dr["PasswordKey"] != System.DBNull.Value)
                    {
                        byte[] encryptedKey = (byte[])dr["PasswordKey"];
                        string strEncryptedKey = System.Text.Encoding.Default.GetString(encryptedKey);
                        // The password key is decrypted the same way as in GetCertificateInfo_V3,
                        // with the same key and the same Encoding.Default conversion.
                        tempKey = Blowfish.Decrypt(chryptoID, strEncryptedKey);

                    }
                }
                else
                {
                    throw new OpusException("Certifikat saknas. Lägg in ett certifikat på det aktiva företagets registerkort.", OpusExceptionType.Certificate, OpusExceptionSubType.DataNotFound);
                }

                if (certData != null && tempKey.Length > 0)
                {
                    X509Certificate2 transportCertificate = new X509Certificate2(certData, tempKey, X509KeyStorageFlags.MachineKeySet);
                    // GetExpirationDateString returns NotAfter as a local-time string. Parsing it
                    // back and comparing it with DateTime.Now rejects any certificate whose expiry
                    // is already past, and the exception text shows the expiry date and time.
                    DateTime cerExpiry = DateTime.Parse(transportCertificate.GetExpirationDateString());
                    if (cerExpiry < DateTime.Now)
                    {
                        throw new OpusException("\nFöretagets certifikat är inte längre giltigt,\noch måste förnyas av certifikatutfärdaren!\n\n(certifikat utgånget " + cerExpiry.ToShortDateString() + " " + cerExpiry.ToShortTimeString() + ")", OpusExceptionType.Certificate);
                    }

                    return transportCertificate;
                }
                else
                {
                    throw new OpusException("Certifikatet är ogiltigt. Kontrollera lösenordsnyckeln i firmakortet", OpusExceptionType.Certificate);
                }
            }
        }

        // ***************************************************************
        // Metoden används i V3-versionen av Opus för Tanden 500, där den kontrollerar Patient på fk:s databas
        #endregion

    }
}
