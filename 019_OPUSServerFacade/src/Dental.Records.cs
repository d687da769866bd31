using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

using OPUS.Data.Dental;
using OPUS.Main;
using OPUS.DataAccess.Dental;
using OPUS.DataAccess.Dental.Health;

namespace OPUS.Server.Facade
{
    /// <summary>
    /// Contains a Dental category of methods in the server
    /// </summary>
    public partial class Dental : Base
    {
        /// <summary>
        /// Get all medicament
        /// </summary>
        /// <returns></returns>
        public DataSet GetAllMedicament()
        {
            HealthFetcher Fetcher = new HealthFetcher();
            Fetcher.LoginInfo = LoginInfo;
            return Fetcher.GetAllMedicament();
        }

        /// <summary>
        /// Matching function that matching patient and secondary patient numberr
        ///  </summary>
        public DataTable GetSecondaryPatientNumbers(List<int> healthIDs)
        {
            HealthFetcher Fetcher = new HealthFetcher();
            Fetcher.LoginInfo = LoginInfo;
            return Fetcher.GetSecondaryPatientNumbers(healthIDs);
        }

        /// <summary>
        /// Get Health reform
        ///  </summary>
        public DataSet GetHealthField(int employeeID)
        {

            HealthFetcher Fetcher = new HealthFetcher();
            Fetcher.LoginInfo = LoginInfo;
            return Fetcher.GetHealthField(employeeID);


        }

        public int CheckHealthFieldExists(List<int> code)
        {

            HealthFetcher Fetcher = new HealthFetcher();
            Fetcher.LoginInfo = LoginInfo;
            return Fetcher.CheckHealthFieldExists(code);
        }


        /// <summary>
        /// Checks whether health information of given patient is registrated within last year
        /// </summary>
        /// <param name="patientID"></param>
        /// <returns></returns>
        public bool IsHealthRegistratedWithInAYear(int patientID)
        {
            HealthFetcher Fetcher = new HealthFetcher();
            Fetcher.LoginInfo = LoginInfo;
            return Fetcher.IsHealthRegistratedWithInAYear(patientID);
        }

        public DataSet UpdateHealthField(DataSet dsToSave, int employeeID)
        {
            OPUS.DataAccess.Dental.Facade modifier = new OPUS.DataAccess.Dental.Facade();
            modifier.LoginInfo = LoginInfo;

            return modifier.UpdateHealthField(dsToSave, employeeID);
        }
        /// <summary>
        /// Get the Treatment Dynamic
        /// </summary>
        /// <returns>The Treatment Dynamic for all facility</returns>
        public DataSet GetTreatmentDynamic()
        {
            try
            {
                TreatmentFetcher Fetcher = new TreatmentFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetTreatmentDynamic();
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Get the Treatment Schedular Price List
        /// </summary>
        /// <returns>The Treatment Schedular Price List for all facility</returns>
        public DataSet GetTreatmentSchedularPriceList(bool ortho)
        {
            try
            {
                TreatmentFetcher Fetcher = new TreatmentFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetTreatmentSchedularPriceList(ortho);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Get the Treatment List Setup
        /// </summary>
        /// <returns>The  Treatment List Setup for all facility</returns>
        public DataSet GetTreatmentListSetup()
        {
            try
            {
                TreatmentFetcher Fetcher = new TreatmentFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetTreatmentListSetup();
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Insert One Or More Journal Record
        /// </summary>
        /// <param name="dsToSave">Dataset to update</param>
        /// <returns>Dataset that has updated</returns>
        public DataSet InsertRecord(DataSet dsToSave)
        {
            RecordModifier Modifier = new RecordModifier();
            Modifier.LoginInfo = LoginInfo;

            return Modifier.InsertRecord(dsToSave);
        }

        /// <summary>
        /// Insert Journal Record With SqlConnection  and SqlTransaction
        /// </summary>
        /// <param name="BID">DentistJournalID</param>
        /// <param name="RID">RecipientID</param>
        /// <param name="PID">PatientID</param>
        /// <param name="dato">Date</param>
        /// <param name="TVRID">ID of order from harddisc</param>
        /// <param name="kode">Code</param>
        /// <param name="tekst">Text</param>
        /// <param name="fakturert">Invoiced</param>
        /// <param name="status">Status</param>
        /// <param name="hon">Hon</param>
        /// <param name="takst">Taks</param>
        /// <param name="utskTekst">Printoutext</param>       
        /// <param name="takstID">ID of takswerk</param>
        /// <param name="user_ID">Who modified this record</param>
        /// <param name="internalCode">InterionalCode</param>
        /// <param name="priceCode">PriceCode</param>
        /// <param name="priceList_GUID">Price List GUID</param>
        /// <param name="price_GUID">Price GUID</param>
        /// <param name="TVR99">TVR99/00</param>
        /// <param name="insuranceSystem">InsuranceScheme</param>
        /// <param name="FKHon">reference to active provider</param>
        /// <param name="FKHon2">reference to patient behandler</param>
        /// <param name="fordeling">Distribution to billing accounts</param>
        /// <param name="garanti">Warranty</param>
        /// <param name="AID">AgreementID</param>
        /// <param name="forhojdErs"> elevated Reimbursement</param> 
        /// <param name="AHon">Raised reimbursement for prosthesis provider / surgeon</param> 
        /// <param name="codeX">CodeX</param>
        /// <param name="behDato">Last changed</param>
        /// <param name="Skjult">Hidden</param>
        /// <returns></returns>

        public int InsertRecord(
            ref SqlConnection sqlConn,
            ref SqlTransaction sqlTrans,
            int BID,
            int RID,
            int PID,
            DateTime dato,
            object TVRID,
            short kode,
            object tekst,
            object fakturert,
            object status,
            object hon,
            object takst,
            object utskTekst,
            object takstID,
            int user_ID,
            object internalCode,
            object priceCode,
            object priceList_GUID,
            object price_GUID,
            bool TVR99,
            object insuranceSystem,
            object FKHon,
            object FKHon2,
            object fordeling,
            object garanti,
            object AID,
            object forhojdErs,
            object AHon,
            object codeX,
            object behDato,
            object Skjult
            )
        {
            RecordModifier Modifier = new RecordModifier();
            Modifier.LoginInfo = LoginInfo;

            return Modifier.InsertRecord(ref sqlConn, ref sqlTrans, BID, RID, PID, dato, TVRID, kode, tekst, fakturert, status, hon, takst, utskTekst,
                takstID, user_ID, internalCode, priceCode, priceList_GUID, price_GUID, TVR99, insuranceSystem, FKHon, FKHon2,
                fordeling, garanti, AID, forhojdErs, AHon, codeX, behDato, Skjult, null);
        }

        /// <summary>
        /// Insert record text into OriginalRecordArchive table
        /// </summary>
        /// <param name="journalID"></param>
        /// <param name="text"></param>
        /// <param name="printoutText"></param>
        public void InsertOriginalRecordTextInArchive(int journalID, string text, string printoutText)
        {
            RecordModifier modifier = new RecordModifier();
            modifier.LoginInfo = LoginInfo;

            modifier.InsertOriginalRecordTextInArchive(journalID, text, printoutText);
        }

        /// <summary>
        /// Update RecordTVRIDByID
        /// </summary>
        /// <param name="sqlConn">SqlConnection</param>
        /// <param name="sqlTrans">SqlTransaction</param>
        /// <param name="ID">ID of record</param>
        /// <param name="TVRID">TVRID of record</param>
        /// <returns></returns>
        public bool UpdateRecordTVRIDByID(ref SqlConnection sqlConn, ref SqlTransaction sqlTrans, int ID, int TVRID)
        {
            RecordModifier modifier = new RecordModifier();
            modifier.LoginInfo = LoginInfo;
            return modifier.UpdateRecordTVRIDByID(ref sqlConn, ref sqlTrans, ID, TVRID);
        }

        /// <summary>
        /// Create Gathered Invoice
        /// </summary>        
        /// <param name="sqlConn">SqlConnection</param>
        /// <param name="sqlTransaction">SqlTransaction</param>
        /// <param name="employeeLicenseID">Employee License ID</param>
        /// <param name="businessLicenseID">Business License ID</param>
        /// <param name="customerID">Customer ID</param>
        /// <param name="recordText">Record text</param>
        /// <param name="recordDiffExtraChargeText">RecordDiffExtraChargeText</param>
        /// <param name="recordDiffLessChargeText">RecordDiffLessChargeText</param>
        /// <param name="userID">Employee ID</param>
        /// <param name="recordsToSetInvoicedWithRecordID">ArrayList of sub acct record ID to update field "Fakturert" in record</param>
        /// <param name="dueDate">Due date</param>
        /// <param name="nextReminderDate">Reminder date</param>
        /// <param name="invoiceAmount">Vorschuss</param>
        /// <returns></returns>
        public Decimal CreateGatheredInvoice(
            ref SqlConnection sqlConn,
            ref SqlTransaction sqlTransaction,
            int employeeLicenseID,
            int businessLicenseID,
            int customerID,
            string recordText,
            string recordDiffExtraChargeText,
            string recordDiffLessChargeText,
            int userID,
            ArrayList recordsToSetInvoicedWithRecordID,
            DateTime dueDate,
            DateTime nextReminderDate,
            Decimal invoiceAmount,
            int seFKResponseMessageID,
            string paymentIDText
        )
        {
            OPUS.DataAccess.Dental.Facade modifier = new OPUS.DataAccess.Dental.Facade();
            modifier.LoginInfo = LoginInfo;

            return modifier.CreateGatheredInvoice(ref sqlConn, ref sqlTransaction, employeeLicenseID, businessLicenseID, customerID, recordText,
                recordDiffExtraChargeText, recordDiffLessChargeText, userID, recordsToSetInvoicedWithRecordID, dueDate, nextReminderDate,
                invoiceAmount, seFKResponseMessageID, paymentIDText);
        }

        /// <summary>
        /// Create record for Se Gathered Invoice
        /// </summary>        
        public bool CreateSeSubscriptionATBRecord(
            int employeeLicenseID,
            int businessLicenseID,
            int customerID,
            int customerTVRID,
            string recordTextPatient,
            string recordTextContract,
            int userID,
            int noOfATB,
            Decimal atbAmount,
            int SeDentalCareContractMessageID,
            int AbonnementID,
            Decimal stbAmount)
        {
            OPUS.DataAccess.Dental.Facade modifier = new OPUS.DataAccess.Dental.Facade();
            modifier.LoginInfo = LoginInfo;

            return modifier.CreateSeSubscriptionATBRecord(employeeLicenseID, businessLicenseID, customerID, customerTVRID, recordTextPatient, recordTextContract,
                userID, noOfATB, atbAmount, SeDentalCareContractMessageID, AbonnementID, stbAmount);
        }

        public void DeleteOriginalRecordTextInArchive(int journalID)
        {
            RecordModifier modifier = new RecordModifier();
            modifier.LoginInfo = LoginInfo;

            modifier.DeleteOriginalRecordTextInArchive(journalID);
        }

        public System.Data.DataSet ExportReceiptsToFile(
           int invoiceId, double invoiceAmount, DateTime invoiceDate, OPUS.Main.eInvoiceExportType type, string countyCareModel, int countyActorId,
            bool isSymfoni = false)
        {
            OPUS.DataAccess.Dental.Facade recieptProducer = new OPUS.DataAccess.Dental.Facade();
            recieptProducer.LoginInfo = LoginInfo;
            return recieptProducer.ExportReceiptsToFile(invoiceId, invoiceAmount, invoiceDate, type, countyCareModel, countyActorId, isSymfoni);
        }

        /// <summary>
        /// Insert Patient Locked Text
        /// </summary>        
        /// <param name="employeeLicenseID">Employee License ID</param>
        /// <param name="businessLicenseID">Business License ID</param>
        /// <param name="customerID">Customer ID</param>
        /// <param name="recordText">Record text</param>
        /// <param name="userID">Employee ID</param>
        /// <returns></returns>
        public int InsertPatientLockedText(
            int employeeLicenseID,
            int businessLicenseID,
            int customerID,
            string recordText,
            int userID
        )
        {
            OPUS.DataAccess.Dental.Facade modifier = new OPUS.DataAccess.Dental.Facade();
            modifier.LoginInfo = LoginInfo;

            return modifier.InsertPatientLockedText(employeeLicenseID, businessLicenseID, customerID, recordText, userID);
        }

        /// <summary>
        /// Get Active Insurance Price List GUID
        /// </summary>
        /// <returns>The Active Insurance Price List GUID for all facility</returns>
        public Guid GetActiveInsurancePriceListGuid()
        {
            try
            {
                TreatmentFetcher Fetcher = new TreatmentFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetActiveInsurancePriceListGuid();
            }
            catch (Exception e)
            {
                HandleError(e);
                return Guid.Empty;
            }
        }

        public Guid GetActiveInsurancePriceListGuid(DateTime treatmentDate)
        {
            try
            {
                TreatmentFetcher Fetcher = new TreatmentFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetActiveInsurancePriceListGuid(treatmentDate);
            }
            catch (Exception e)
            {
                HandleError(e);
                return Guid.Empty;
            }
        }

        /// <summary>
        /// Get Reference Price List
        /// </summary>
        /// <returns>The Reference Price List for all facility</returns>
        public DataSet GetReferencePriceList(Guid priceListGUID)
        {
            try
            {
                TreatmentFetcher Fetcher = new TreatmentFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetReferencePriceList(priceListGUID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Get reference price with GUID of price, treatment code, diagnosis code and elevated price to be applied
        /// </summary>
        /// <param name="priceListGUID">Price list GUID that will be referred</param>
        /// <param name="treatmentCode">Treatment code</param>
        /// <param name="diagnosisCode">Diagnosis code</param>
        /// <param name="elevatedPrice">In case there isn't a result for diagnosis and treatment codes</param>
        /// <returns>Reference price</returns>
        public Decimal GetReferencePrice(Guid priceListGUID, string treatmentCode, string diagnosisCode, bool elevatedPrice)
        {
            try
            {
                TreatmentFetcher Fetcher = new TreatmentFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetReferencePrice(priceListGUID, treatmentCode, diagnosisCode, elevatedPrice);
            }
            catch (Exception e)
            {
                HandleError(e);
                return Decimal.Zero;
            }
        }

        /// <summary>
        /// Get the data Of PeriodontalDeepestPocket
        /// </summary>
        /// <param name="patientID">Patient ID</param>
        /// <param name="filterDeep"></param>
        /// <returns></returns>
        public PeriodontalDeepestPocket GetPeriodontalDeepestPocketByPatientID(int patientID, int filterDeep)
        {
            try
            {
                PeriodontalFetcher Fetcher = new PeriodontalFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetPeriodontalDeepestPocketByPatientID(patientID, filterDeep);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Get journal button setup
        /// </summary>
        /// <param name="employeeID"></param>
        /// <returns></returns>
        public DataSet GtalsaNixButtonSetup(int employeeID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GtalsaNixButtonSetup(employeeID);
            }
            catch (Exception)
            {
            }

            return null;
        }

        /// <summary>
        /// Get original record texts from OriginalRecordArchive table
        /// </summary>
        /// <param name="patientID"></param>
        /// <returns></returns>
        public DataSet GetOriginalRecordTextFromArchive(int patientID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetOriginalRecordTextFromArchive(patientID);
            }
            catch (Exception)
            {
            }

            return null;
        }

        /// <summary>
        /// Get User
        /// </summary>
        /// <returns></returns>
        public DataSet GetUsers()
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetUsers();
            }
            catch (Exception) { }
            return null;
        }

        /// <summary>
        /// Get Journal Datas Order by Date
        /// </summary>
        /// <param name="patientID">Patient ID</param>
        /// <returns>Journal Datas</returns>
        public DataSet GtalsaNixDataByPatientID(int patientID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GtalsaNixDataByPatientID(patientID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Get Tooth information Order
        /// </summary>
        /// <param name="patientID">Patient ID</param>
        /// <returns>Tooth information: Crown/bridge, Record, Treatmentdate </returns>
        public DataSet GetToothInfoByPatientID(int patientID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetToothInfoByPatientID(patientID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }


        /// <summary>
        /// Get patient record for the purpose of calculating the total consumed high cost
        /// </summary>
        /// <param name="patientID"></param>
        /// <param name="treatmentDate"></param>
        /// <returns></returns>
        public DataSet GetPatientRecordsTVR2008ForHighCostCalculateAmount(int patientID, DateTime? treatmentDate = null)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetPatientRecordsTVR2008ForHighCostCalculateAmount(patientID, treatmentDate);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// For checking whether a journal has pre-assessment code
        /// </summary>
        /// <param name="patientID"></param>
        /// <param name="recordsID"></param>
        /// <returns></returns>
        public DataSet CheckPlannedRecordsInPreAssessment(int patientID, string recordsID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.CheckPlannedRecordsInPreAssessment(patientID, recordsID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// for checking whether a journal has pre assessment code
        /// </summary>
        /// <param name="patientID"></param>
        /// <param name="recordsID"></param>
        /// <returns></returns>
        public DataSet CheckTreatedRecordsInPreAssessment(int patientID, string recordsID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.CheckTreatedRecordsInPreAssessment(patientID, recordsID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Get ImportFK32001 by claimID for CReceiptFialMSP
        /// </summary>
        /// <param name="claimID">Claim ID</param>
        /// <returns>ImportFK32001 </returns>
        public DataSet GetFK32001ByClaimID(string claimID, int fkActorID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetFK32001ByClaimID(claimID, fkActorID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }


        /// <summary>
        /// Get ImportFK32005 by contractID for CReceiptSe
        /// </summary>
        /// <param name="contractID">Contract ID</param>

        /// <returns></returns>
        public DataSet GetFK32005ByClaimID(string contractID, int fkActorID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetFK32005ByClaimID(contractID, fkActorID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }


        /// <summary>
        /// Get records with zero amount claim by clinicID and issue date
        /// </summary>
        /// <param name="clinicID"></param>
        /// <param name="issueDate"></param>
        /// <returns></returns>
        public DataSet GetRecordsWithZeroAmountClaim(string clinicID, DateTime issueDate, int fkActorID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetRecordsWithZeroAmountClaim(clinicID, issueDate, fkActorID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }


        /// <summary>
        /// Get the partially approved records already corrected by clinicID and received date
        /// </summary>
        /// <param name="clinicID"></param>
        /// <param name="receivedDate"></param>
        /// <returns></returns>
        public DataSet GetPartiallyApprovedRecordsAlreadyCorrected(string clinicID, DateTime receivedDate, int sioActorID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetPartiallyApprovedRecordsAlreadyCorrected(clinicID, receivedDate, sioActorID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }


        /// <summary>
        /// Get the partially approved records which have NOT been corrected by clinicID and received date
        /// </summary>
        /// <param name="clinicID"></param>
        /// <param name="receivedDate"></param>
        /// <returns></returns>
        public DataSet GetPartiallyApprovedRecordsWithoutCorrection(string clinicID, DateTime receivedDate)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetPartiallyApprovedRecordsWithoutCorrection(clinicID, receivedDate);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Get records for checking start treatment based on TVR - 2008
        /// </summary>
        /// <param name="patientID"></param>
        /// <returns></returns>
        public DataSet GetRecordsForCheckStartTreatmentTVR2008(int patientID, int businessLicenseID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetRecordsForCheckStartTreatmentTVR2008(patientID, businessLicenseID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Get Maximal Record ID
        /// </summary>
        /// <returns></returns>
        public DataSet GetMaxRecordID()
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetMaxRecordID();
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Get the latest journal row with code between codeStart to codeEnd
        /// </summary>
        /// <param name="patientId">Patient Id</param>
        /// <param name="date">treatment date</param>
        /// <param name="codeStart">Start range of the code</param>
        /// <param name="codeEnd">End range of the code</param>
        /// <returns></returns>
        public DataTable GetLastJournalCode(int patientId, DateTime date, int codeStart, int codeEnd)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetLastJournalCode(patientId, date, codeStart, codeEnd);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }


        /// <summary>
        /// Get the latest journal row with code Y
        /// </summary>
        /// <param name="patientId">Patient Id</param>
        /// <param name="dateTo">treatment date</param>
        /// <returns></returns>
        public DataTable GetLastJournalCodeY(int patientId, DateTime dateTo, int code)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetLastJournalCodeY(patientId, dateTo, code);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Get the highest journal row of code X
        /// </summary>
        /// <param name="patientId"></param>
        /// <returns></returns>
        public DataTable GetHighestJournalCodeX(int patientId, DateTime dateTo, int code)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetHighestJournalCodeX(patientId, dateTo, code);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Get the prosthesis lower jaw count
        /// </summary>
        /// <returns></returns>
        public int GetProsthesisLowerJawCount(int PID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetProsthesisLowerJawCount(PID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return -1;
            }
        }

        /// <summary>
        /// Get Prosthesis Upper Jaw Count
        /// </summary>
        /// <param name="PID"></param>
        /// <returns></returns>
        public int GetProsthesisUpperJawCount(int PID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetProsthesisUpperJawCount(PID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return -1;
            }
        }

        /// <summary>
        /// Get Implants Lower Jaw Count
        /// </summary>
        /// <param name="PID"></param>
        /// <returns></returns>
        public int GetImplantsLowerJawCount(int PID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetImplantsLowerJawCount(PID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return -1;
            }
        }

        /// <summary>
        /// Get Implants Upper Jaw Count
        /// </summary>
        /// <param name="PID"></param>
        /// <returns></returns>
        public int GetImplantsUpperJawCount(int PID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetImplantsUpperJawCount(PID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return -1;
            }
        }

        /// <summary>
        /// Get tooth count in upper jaw
        /// </summary>
        /// <param name="PID"></param>
        /// <returns></returns>
        public int GetToothCountUpperJaw(int PID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetToothCountUpperJaw(PID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return -1;
            }
        }

        /// <summary>
        /// Get tooth count in lower jaw
        /// </summary>
        /// <param name="PID"></param>
        /// <returns></returns>
        public int GetToothCountLowerJaw(int PID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetToothCountLowerJaw(PID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return -1;
            }
        }

        public string GetDryMouthHD(int PID, DateTime dateTo)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetDryMouthHD(PID, dateTo);
            }
            catch (Exception e)
            {
                HandleError(e);
                return "";
            }
        }

        public int GetPatientPermanentContact(int PID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetPatientPermanentContact(PID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return -1;
            }
        }

        /// <summary>
        /// Check whether the patient's treatment comes from health center or not
        /// </summary>
        /// <param name="patientId">Patient Id</param>
        /// <param name="fromDate">Journal date to check within from date</param>
        /// <param name="toDate">Journal date to check to date</param>
        /// <returns></returns>
        public bool IsReferralFromHealthCenter(int patientId, DateTime fromDate, DateTime toDate)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.IsReferralFromHealthCenter(patientId, fromDate, toDate);
            }
            catch (Exception e)
            {
                HandleError(e);
                return false;
            }
        }

        /// <summary>
        /// Get the id fluorine coated
        /// </summary>
        /// <returns></returns>
        public int GetFluorineCoatedCount(int patientId, DateTime fromDate, DateTime toDate)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetFluorineCoatedCount(patientId, fromDate, toDate);
            }
            catch (Exception e)
            {
                HandleError(e);
                return 0;
            }
        }
        /// <summary>
        /// Get patient examination date
        /// </summary>
        /// <param name="patientId">Patient ID</param>
        /// <param name="dateFrom">Date from</param>
        /// <param name="dateTo">Date to</param>
        /// <returns></returns>
        public DataTable GetPatientExaminationDate(int patientId, DateTime dateFrom, DateTime dateTo)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetPatientExaminationDate(patientId, dateFrom, dateTo);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Get journal datas for given date range and extra sql as part of the where clause.
        /// </summary>
        /// <param name="patientId">Patient Id</param>
        /// <param name="dateFrom">Journal date to check within from date</param>
        /// <param name="dateTo">Journal date to check to date</param>
        /// <param name="extraSQL">Extra SQL as where clause. The caller needs to construct it from the business logic layer</param>
        /// <returns></returns>
        public DataTable GtalsaNixDate(int patientId, int code, DateTime dateFrom, DateTime dateTo, string extraSQL)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GtalsaNixDate(patientId, code, dateFrom, dateTo, extraSQL);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Count journal rows from date to date that has code between 4900 and 5000
        /// </summary>
        /// <param name="patientId">Patient Id</param>
        /// <param name="dateFrom">Journal date to check within from date</param>
        /// <param name="dateTo">Journal date to check to date</param>
        /// <param name="extraSQL">Extra SQL as where clause. The caller needs to construct it from the business logic layer</param>
        /// <returns></returns>
        public int CountJournalRowsCode4900To5000(int patientId, DateTime dateFrom, DateTime dateTo, string extraSQL)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.CountJournalRowsCode4900To5000(patientId, dateFrom, dateTo, extraSQL);
            }
            catch (Exception e)
            {
                HandleError(e);
                return -1;
            }
        }

        /// <summary>
        /// Get examination data for given date range and extra sql as part of the where clause
        /// </summary>
        /// <param name="patientId">Patient Id</param>
        /// <param name="dateFrom">Record date to check within from date</param>
        /// <param name="dateTo">Record date to check within to date</param>
        /// <param name="extraSQL">Extra SQL as where clause. The caller needs to construct it from the business logic layer</param>
        /// <param name="isLibretto">Flag to check for libretto request</param>
        /// <param name="isSweden">Flag to check if the country is Sweden</param>
        /// <returns></returns>
        public DataTable GetExaminationDate(int patientId, DateTime dateFrom, DateTime dateTo, string extraSQL, bool isLibretto, bool isSweden)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetExaminationDate(patientId, dateFrom, dateTo, extraSQL, isLibretto, isSweden);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Get Patient Records For given date range and extra sql as part of the where clause
        /// </summary>
        /// <param name="patientId">Patient Id</param>
        /// <param name="dateTo">End date to get the records</param>
        /// <param name="extraSQL">Extra SQL as where clause. The caller needs to construct it from the business logic layer</param>
        /// <returns></returns>
        public DataTable GetPatientRecords(int patientId, DateTime dateTo, string extraSQL)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetPatientRecords(patientId, dateTo, extraSQL);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Get number of code starting with "US" from a specific date
        /// </summary>
        public int GetNoOfUSFromDate(int patientId, DateTime dateFrom)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetNoOfUSFromDate(patientId, dateFrom);
            }
            catch (Exception e)
            {
                HandleError(e);
                return -1;
            }
        }

        #region CheckRegisteredRecordsByPatientID
        /// <summary>
        /// Check the patient's registered record by patient   
        /// </summary>
        /// <param name="patientID">Patient ID</param>
        /// <returns></returns>
        public DataSet CheckRegisteredRecord(int patientID)
        {

            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.CheckRegisteredRecord(patientID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }
        #endregion

        #region CheckRegisteredPeriodontalByPatientID
        /// <summary>
        /// Check the patient's registered record by patient   
        /// </summary>
        /// <param name="patientID">Patient ID</param>
        /// <returns></returns>
        public DataSet CheckRegisteredPeriodontal(int patientID)
        {

            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.CheckRegisteredPeriodontal(patientID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }
        #endregion

        /// <summary>
        /// Check the patient's registered referral by patient   
        /// </summary>
        /// <param name="patientID">Patient ID</param>
        /// <returns></returns>
        public DataSet CheckRegisteredReferral(int patientID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.CheckRegisteredReferral(patientID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Get EndoTable
        /// </summary>
        /// <param name="inClause"></param>
        /// <returns></returns>
        public DataTable GetEndoTable(string inClause)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetEndoTable(inClause);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Get EndoDataByID
        /// </summary>
        /// <param name="ID"></param>
        /// <returns></returns>
        public DataRow GetEndoDataByID(int ID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetEndoDataByID(ID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        public DataSet GetHasTreatmentDoneByPatientID(int patientID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetHasTreatmentDoneByPatientID(patientID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Get patient records that able to export for libretto
        /// </summary>
        /// <param name="patientID"></param>
        /// <returns></returns>
        public DataSet GetPatientRecordsForLibrettoExport(List<int> patientID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.GetPatientRecordsForLibrettoExport(patientID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return null;
            }
        }

        /// <summary>
        /// Check if the journal is connected to auto invoicing.
        /// </summary>
        /// <param name="journalID"></param>
        /// <returns></returns>
        public bool IsRecordConnectedToAutoInvoicing(int journalID)
        {
            try
            {
                RecordFetcher Fetcher = new RecordFetcher();
                Fetcher.LoginInfo = LoginInfo;
                return Fetcher.IsRecordConnectedToAutoInvoicing(journalID);
            }
            catch (Exception e)
            {
                HandleError(e);
                return false;
            }
        }
    }
}
