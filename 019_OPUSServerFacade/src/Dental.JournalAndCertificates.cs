/*
 * Passes dental journal, certificate, clinic maintenance and claim-message requests from the
 * server facade to the data-access layer. Each method creates a new data-access object, copies
 * this facade's login onto it, and passes its arguments on unchanged, so the only state shared
 * between calls is the inherited login. The methods up to GetCertificateByCertificateGUID catch
 * any exception, hand it to HandleError and return a default value (null, 0 or false).
 * UpdateCertificate and every method after it have no catch, so their exceptions reach the caller.
 * The methods that take a SqlConnection and SqlTransaction by reference need the caller to create
 * both first, so the update can run inside the caller's transaction.
 */
using System;
using System.Data;
using System.Collections.Generic;
using OPUS.DataAccess.Main;
using OPUS.Main;

namespace OPUS.Server.Facade
{
    public partial class Dental:Base
    {
        /// <summary>
        /// Returns whatever DeleteJournalData in the data-access layer returns. If an exception
        /// occurs, it goes to HandleError and the result is null, so callers must check for null
        /// before using the returned DataSet.
        /// </summary>
        public DataSet DeleteJournalData(DataSet ds)
        {
            try
            {
                // A new modifier is created for each call, and the login is set before the call so
                // the deletion runs under this facade's login.
                OPUS.DataAccess.Dental.RecordModifier modifier = new OPUS.DataAccess.Dental.RecordModifier();
                modifier.LoginInfo = this.LoginInfo;

                return modifier.DeleteJournalData(ds);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return null;
            }

        }



        /// <summary>
        /// The method returns nothing, so a caught failure leaves the caller with no result to
        /// test. All three amounts are passed on without any checks or rounding.
        /// </summary>
        public void UpdateJournalInsuranceList(int journalID, Guid insuranceListGUID, decimal hon, decimal fkHon, decimal fkhon2)
        {
            try
            {
                OPUS.DataAccess.Dental.RecordModifier modifier = new OPUS.DataAccess.Dental.RecordModifier();
                modifier.LoginInfo = this.LoginInfo;

                modifier.UpdateJournalInsuranceList(journalID, insuranceListGUID, hon, fkHon, fkhon2);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }

        }



        /// <summary>
        /// Forwards the patient ID to the dental patient fetcher. The result is null when an
        /// exception was caught and handled.
        /// </summary>
        public DataSet GetLastExamXrayByPatientID(int patientID)
        {
            try
            {
                OPUS.DataAccess.Dental.DentalPatientFetcher fetcher = new OPUS.DataAccess.Dental.DentalPatientFetcher();
                fetcher.LoginInfo = this.LoginInfo;


                return fetcher.GetLastExamXrayByPatientID(patientID); 
                
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return null;
            }

        }
        /// <summary>
        /// Hämtar TVRNo för en klinik
        /// </summary>
        /// <param name="businessID">BusinessID för kliniken</param>
        /// <returns>Klinikens TVRNo, 0 om businessid är felaktigt</returns>
        public int SpecialFunctionGetTVRNo(int businessID)
        {
            // When an exception is caught, 0 is returned. That is the same value the summary gives
            // for an invalid businessID, so a result of 0 cannot tell a handled failure apart from
            // an unknown clinic.
            try
            {
                OPUS.DataAccess.Dental.DentalServiceFunctions dsf = new OPUS.DataAccess.Dental.DentalServiceFunctions();
                dsf.LoginInfo = this.loginInfo;

                return dsf.SpecialFunctionGetTVRNo(businessID);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return 0;
            }
        }

        /// <summary>
        /// Ändrar TVRNo för en klinik
        /// </summary>
        /// <param name="businessID">BusinessID för kliniken</param>
        /// <param name="newTVRNO">Det nya TVRNo</param>
        /// <returns>false om businessID är fel eller nya TVRNO redan finns uppsatt</returns>
        public bool SpecialFunctionChangeTVRNo(int businessID, int newTVRNO)
        {
            // A caught exception yields false, which is the same value as the two documented
            // rejection cases: a wrong businessID or a TVRNo that is already in use. A caller
            // seeing false therefore cannot tell which of the three happened.
            try
            {
                OPUS.DataAccess.Dental.DentalServiceFunctions dsf = new OPUS.DataAccess.Dental.DentalServiceFunctions();
                dsf.LoginInfo = this.loginInfo;

                return dsf.SpecialFunctionChangeTVRNo(businessID, newTVRNO);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return false;
            }
        }

        /// <summary>
        /// Flyttar alla inplanerade patienter från behandlare/klinik till annan(a) behandlare/klinik
        /// </summary>
        /// <param name="oldBusinessActorId">gammal adress - klinik</param>
        /// <param name="oldEmployeeActorId">gammal adress - behandlare</param>
        /// <param name="newBusinessActorId">ny adress - klinik</param>
        /// <param name="newEmployeeActorId">ny adress - behandlare</param>
        /// <returns>Antal flyttade rader</returns>
        public int SpecialFunctionMovePlannedRows(int oldBusinessActorId, int oldEmployeeActorId, int newBusinessActorId, int newEmployeeActorId)
        {
            // On a caught exception the count returned is 0. For example, a move that fails
            // partway reports 0, just like a move that found no planned rows, so 0 does not prove
            // that nothing was changed.
            try
            {
                OPUS.DataAccess.Dental.DentalServiceFunctions dsf = new OPUS.DataAccess.Dental.DentalServiceFunctions();
                dsf.LoginInfo = this.loginInfo;

                return dsf.SpecialFunctionMovePlannedRows(oldBusinessActorId, oldEmployeeActorId, newBusinessActorId, newEmployeeActorId);
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return 0;
            }
        }


        /// <summary>
        /// Fetches certificate by business actor ID.
        /// </summary>
        /// <param name="businessActorID">The business actor ID.</param>
        /// <returns></returns>
        public DataSet GetCertificateByBusinessActorID(int businessActorID)
        {
            // The business actor ID is passed on as is. Null is returned only through the
            // exception path.
            try
            {
                OPUS.DataAccess.Dental.CertificateFetcher fetcher = new OPUS.DataAccess.Dental.CertificateFetcher();
                fetcher.LoginInfo = this.LoginInfo;


                return fetcher.GetCertificateByBusinessActorID(businessActorID);

            }
            catch (Exception ex)
            {
                HandleError(ex);
                return null;
            }

        }

        /// <summary>
        /// Fetches certificate by the certificate GUID.
        /// </summary>
        /// <returns></returns>
        public DataSet GetCertificateByCertificateGUID(Guid certificateGUID)
        {
            // Works like the lookup above, but keys on the certificate GUID. A caught failure
            // gives null.
            try
            {
                OPUS.DataAccess.Dental.CertificateFetcher fetcher = new OPUS.DataAccess.Dental.CertificateFetcher();
                fetcher.LoginInfo = this.LoginInfo;


                return fetcher.GetCertificateByCertificateGUID(certificateGUID);

            }
            catch (Exception ex)
            {
                HandleError(ex);
                return null;
            }

        }



        /// <summary>
        /// Unlike the methods above, this has no try/catch, so any exception from BusinessModifier
        /// goes to the caller instead of HandleError. The modifier comes from the Main data-access
        /// namespace rather than the Dental one.
        /// </summary>
        public DataSet UpdateCertificate(DataSet updatedDataSet)
        {
            OPUS.DataAccess.Main.BusinessModifier modifier = new OPUS.DataAccess.Main.BusinessModifier();            

            modifier.LoginInfo = this.LoginInfo;

            return modifier.UpdateCertificate(updatedDataSet);

        }







        /// <summary>
        /// Start treatment record
        /// </summary>
        public void UpdateSeFkPatientActorRecordMessage(int patientID, RecordMessageType recordMessageStartTreatment, RecordMessageType recordMessageHighCost)
        {
            // From here on, every call goes through a new TandenFacade and has no error handling
            // in this class. Both record message types are passed on in the order given: start of
            // treatment first, then high cost.
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            tandenFacade.UpdateSeFkPatientActorRecordMessage(patientID, recordMessageStartTreatment, recordMessageHighCost);
        }

        /// <summary>
        /// The connection and transaction are passed by reference, so any object the data-access
        /// call assigns to them is what the caller holds afterwards. The caller must supply them
        /// already set up.
        /// </summary>
        public void UpdateSeClaimMessageActive(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, int seClaimMessageID, bool active)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            tandenFacade.UpdateSeClaimMessageActive(ref sqlConn, ref sqlTransaction, seClaimMessageID, active);
        }

        /// <summary>
        /// Sets <see cref="SeClaimMessage.Treated"/> to true for claim messages in the DataSet
        /// </summary>
        /// <param name="updatedDataSet">ClaimMessage table</param>
        public void UpdateSeClaimMessageTreated(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, DataSet updatedDataSet)
        {
            // The DataSet is forwarded with the caller's connection and transaction, so marking
            // the claim messages as treated can take part in the caller's transaction.
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            tandenFacade.UpdateSeClaimMessageTreated(ref sqlConn, ref sqlTransaction, updatedDataSet);
        }

        /// <summary>
        /// The list of IDs is forwarded as is, with no check here for null or an empty list.
        /// </summary>
        public void UpdateSeContractMessageTreated(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, List<int> idToUpdate)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            tandenFacade.UpdateSeContractMessageTreated(ref sqlConn, ref sqlTransaction, idToUpdate);
        }


        /// <summary>
        /// The resetTreatments flag is passed through untouched. How it affects the update is
        /// decided entirely by TandenFacade.UpdateSeClaimMessage.
        /// </summary>
        public void UpdateSeClaimMessage(DataSet updatedDataSet, bool resetTreatments)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            tandenFacade.UpdateSeClaimMessage(updatedDataSet, resetTreatments);
        }

        /// <summary>
        /// Returns the data-access result directly. Since there is no catch here, an exception
        /// propagates instead of turning into false.
        /// </summary>
        public bool SetPatient100ByJournalID(List<int> ID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.SetPatient100ByJournalID(ID);
        }

        /// <summary>
        /// The claim message ID and the new claim ID go straight through, and the boolean result is
        /// not interpreted here.
        /// </summary>
        public bool UpdateClaimIDBySeClaimMessageID(int SeClaimMessageID, string newClaimID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.UpdateClaimIDBySeClaimMessageID(SeClaimMessageID, newClaimID);

        }

        /// <summary>
        /// Takes the same pair of arguments as UpdateClaimIDBySeClaimMessageID but calls
        /// SetSeClaimMessageCorrection3. Only the data-access method differs between the two.
        /// </summary>
        public bool SetSeClaimMessageCorrection3(int SeClaimMessageID, string newClaimID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.SetSeClaimMessageCorrection3(SeClaimMessageID, newClaimID);

        }


        /// <summary>
        /// Deletes by the FK response message ID and returns the data-access result unchanged.
        /// </summary>
        public bool DeletePaymentSpecificationByID(int SeFKResponseMessageID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.DeletePaymentSpecificationByID(SeFKResponseMessageID);
        }

        /// <summary>
        /// Forwards the contract message ID. The boolean result comes straight from TandenFacade.
        /// </summary>
        public bool DeleteDentalContractMesssageByID(int SeDentalCareContractMessageID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.DeleteDentalContractMesssageByID(SeDentalCareContractMessageID);
        }



        /// <summary>
        /// Passes the request GUIDs together with the caller's connection and transaction by
        /// reference, so the save shares the caller's transaction.
        /// </summary>
        public void SaveHandledFKResponseMessages(ref System.Data.SqlClient.SqlConnection sqlConn, ref System.Data.SqlClient.SqlTransaction sqlTransaction, List<Guid> requestID)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            tandenFacade.SaveHandledFKResponseMessages(ref sqlConn, ref sqlTransaction, requestID);

        }


        /// <summary>
        /// Sets Treated to true for the dental care contracts of the given clinic up to the given date
        /// </summary>
        public void SetDentalCareContractTreated(DateTime toDate, string clinicID)
        {
            // The date and clinic ID are forwarded unchanged. Any null or empty clinicID is
            // handled, or not, by the data-access layer.
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            tandenFacade.SetDentalCareContractTreated(toDate, clinicID);

        }



        /// <summary>
        /// The two ref strings are forwarded by reference, so whatever GetCertificateInfo assigns
        /// to them ends up in the caller's variables. The boolean it returns is passed back as is.
        /// </summary>
        public bool TandenGetCertificateInfo(int businessActorID, string orgNo, ref string certExpireDate, ref string certificateInfo)
        {
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetCertificateInfo(businessActorID, orgNo, ref certExpireDate, ref certificateInfo);
        }


        /// <summary>
        /// Calculates the number of days until the certificate has expired.
        /// </summary>        
        /// <returns>The number of days until the certificate expires</returns>
        public int TandenGetCertificateRemainingDays(int businessID)
        {
            // Returns the day count from TandenFacade unchanged. Without a catch, a failure raises
            // an exception rather than returning a default number.
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetCertificateRemainingDays(businessID);
        }


        public DataSet TandenGetCertificateList()
        {
            // Takes no filter argument, so which certificates are listed depends only on the
            // data-access call and the login set here.
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            return tandenFacade.GetCertificateList();


        }

















        public void TandenCreateSeTVR2008StartTreatmentRecord(
            int employeeLicenseID, int businessLicenseID, int customerID,
            int userID, DateTime dtmStartTreatmentDate, string recordText, int codeX)
        {

            // All seven arguments, including codeX, are passed to
            // CreateSeTVR2008StartTreatmentRecord in the same order they were received, with no
            // validation in this facade.
            OPUS.DataAccess.Dental.TandenFacade tandenFacade = new OPUS.DataAccess.Dental.TandenFacade();
            tandenFacade.LoginInfo = this.LoginInfo;

            tandenFacade.CreateSeTVR2008StartTreatmentRecord(
                 employeeLicenseID, businessLicenseID, customerID,
                userID, dtmStartTreatmentDate, recordText, codeX);
        }
































































    }
}
