using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using System.Security.Cryptography.X509Certificates;
using OPUS.Data;
using OPUS.Data.Main;
using OPUS.Data.Dental;
using OPUS.Server.Facade;
using OPUS.Main;
using OPUS.Global;


namespace OPUS.WebService
{
    /// <summary>
    /// Summary description for DentalWebService
    /// </summary>
    /// <remarks>21.08.2006</remarks>
    public partial class DentalWebService : BaseServer
    {
        /// <summary>
        /// Every method in this class follows one pattern: create a new Dental, copy this service's
        /// LoginInfo onto it, then forward the call. Setting LoginInfo before the call is what
        /// carries the caller's login into the business layer.
        /// </summary>
        public DataSet GetDentalExaminationById_V3(int ExaminationID)
        {
            // A fresh Dental is created for each call, so no state is shared between requests
            // through this object.
            Dental d = new Dental();
            // LoginInfo has to be assigned before any business call, otherwise the business layer
            // runs without the caller's login.
            d.LoginInfo = this.LoginInfo;
            return (d.GetDentalExaminationById_V3(ExaminationID));
        }

        public DataSet GetSeDentalCareContractByID_V3(int ID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetSeDentalCareContractByID_V3(ID));
        }

        public DataSet GetSePreDefDentalContractByBusinessID_V3(int businessID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetSePreDefDentalContractByBusinessID_V3(businessID));
        }


        public DataSet GetClaimInfoByID_V3(int SeClaimMessageID, int fkActorID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetClaimInfoByID_V3(SeClaimMessageID, fkActorID));
        }

        public DateTime GetLastTreatmentDate_V3(int SeClaimMessageID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetLastTreatmentDate_V3(SeClaimMessageID));
        }

        /// <summary>
        /// There is no return value, so the caller learns of a failure only through an exception
        /// thrown by the business layer.
        /// </summary>
        public void CorrectClaimAmountResult_V3(Guid requestID, int patientActorID, decimal amount)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;

            d.CorrectClaimAmountResult_V3(requestID, patientActorID, amount);
        }

        public int CountInvoiceByRequestID_V3(Guid requestID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.CountInvoiceByRequestID_V3(requestID));
        }

        public DataSet GetClaimMessageByRequestID_V3(Guid requestID, bool includeTreatments)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetClaimMessageByRequestID_V3(requestID, includeTreatments));
        }

        public int CountUnsubmittedDentalContractMsg_V3(int PatientID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.CountUnsubmittedDentalContractMsg_V3(PatientID));
        }

        /// <summary>
        /// This method has an empty body. It does not touch the row or the dataset and has no
        /// effect.
        /// </summary>
        public void TandenStatisticalVisitRequest_V3(DataRowView row, DataSet dataset)
        {
        }

        /// <summary>
        /// The tooth counts and the cause are forwarded unchanged, so any range check on teethCount
        /// against untreatedTeethCount happens in the business layer or nowhere.
        /// </summary>
        public int CreateStatisticalVisit(int patientID, int rid, string clinicID, int teethCount, int untreatedTeethCount, string cause)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.CreateStatisticalVisit(patientID, rid, clinicID, teethCount, untreatedTeethCount, cause));
        }

        public void CreateStatisticalVisitTreatment(int patientID, int record_ID, string diagnosisCode, string treatmentCode, string tooth, string position)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;

            d.CreateStatisticalVisitTreatment(patientID, record_ID, diagnosisCode, treatmentCode, tooth, position);
        }

        public DataSet GetStatisticalVisits(string clinicID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetStatisticalVisits(clinicID));
        }

        public DataSet GetStatisticalVisitsToSubmit(int seStatisticalVisit_ID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetStatisticalVisitsToSubmit(seStatisticalVisit_ID));
        }

        public void SetSubmittedStatisticalVisitAsDeleted()
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;

            d.SetSubmittedStatisticalVisitAsDeleted();
        }

        /// <summary>
        /// Despite its name, this method calls DeleteStatisticalVisitTreatmentByRecordID, so the
        /// record id given is used to delete statistical visit treatments.
        /// </summary>
        public void DeleteStatisticalVisitByRecordID(int recordID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;

            d.DeleteStatisticalVisitTreatmentByRecordID(recordID);
        }

        /// <summary>
        /// Get the <see cref="DegningsForsikringeneTannhelsetjenestenV3Client"/> certificate.
        /// </summary>
        /// <param name="businessID">The business that is going to send the message.</param>
        /// <returns>The certificate for the business.</returns>
        public X509Certificate2 GetTandenCertificate_V3(int businessID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetTandenCertificate_V3(businessID);
        }

        public DataSet GetFK32005ByClaimID_V3(string contractID, int fkActorID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetFK32005ByClaimID_V3(contractID, fkActorID);
        }



        public bool CheckHasBeenPreAssessment(String ids)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return d.CheckHasBeenPreAssessment(ids);
        }
        
        /// <summary>
        /// OpusGlobal.Instance() is read once when the service object is created. ActiveUser and
        /// ActiveCustomer are then read from it on each call, so they reflect its state at call
        /// time.
        /// </summary>
        OpusGlobal _opusGlb = OpusGlobal.Instance();

        public DentalWebService()
        {
             
        }

        /// <summary>
        /// Takes a healthrow, with data and healthproperties,plus one healthmedicamentrow with properties from journalsystem
        /// </summary>
        /// <param name="updateDataSet">dataset(healthRow,healthMedicamentRow...)</param>
        /// <returns>All the information that is newly inserted</returns>
        /// <remarks>2006-08-21</remarks>
        public DataSet SaveHealth(DataSet updateDataSet)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.SaveHealth(updateDataSet));
        }

        /// <summary>
        /// Adds one healthcheckpropertie in healthsetup to existing journalsystem
        /// </summary>
        /// <param name="healthID">Id on the journalsystem</param>
        /// <param name="healthFieldID">Id of health field, pk</param>
        /// <param name="propValue">Bool</param>
        /// <param name="propCode">Indirectly same as healthFieldID</param>
        /// <returns>Bool false/true</returns>
        /// <remarks>2006-08-21</remarks>
        public bool AddHealthPropField(int healthID, int healthFieldID, bool propValue, short propCode)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.AddHealthPropField(healthID, healthFieldID, propValue, propCode));
        }

        /// <summary>
        /// Signs an existing healthrow that is unsigned
        /// </summary>
        /// <param name="healthID">ID of health journaltext</param>
        /// <param name="signEmployeeID">ID of signing employee</param>
        /// <returns>Bool false/true</returns>
        /// <remarks>2006-08-21</remarks>
        public bool SignHealth(int healthID, int signEmployeeID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.SignHealth(healthID, signEmployeeID));
        }

        /// <summary>
        /// Deletes a healthrow on id
        /// </summary>
        /// <param name="healthID">The health id to delete</param>
        /// <param name="employeeID">EmployeeID who deletes it</param>
        /// <param name="reason">The reason for deletion </param>
        /// <returns>Bool false/true</returns>
        /// <remarks>2006-08-21</remarks>
        public bool DeleteHealth(int healthID, int employeeID,string reason)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.DeleteHealth(healthID, employeeID,reason));
        }

        /// <summary>
        /// Saves an medicament for a specific healthrow in journalystem
        /// </summary>
        /// <param name="updateDataSet">DataSet of medicaments for a specific health id</param>
        /// <returns>Returns data that is saved to dont have bew id errors. </returns>
        /// <remarks>2006-08-21</remarks>
        public DataSet SaveMedicament(DataSet updateDataSet)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.SaveMedicament(updateDataSet));
        }
        /// <summary>
        /// Deletes medicaments for a specific healthrow in journalystem
        /// </summary>
        /// <param name="deleteDataSet">DataSet of medicaments for a specific health id</param>
        /// <remarks>2006-08-21</remarks>
        public DataSet DeleteMedicament(DataSet deleteDataSet)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.DeleteMedicament(deleteDataSet));
        }

        /// <summary>
        /// Gets a healthrow from journalsystem with healthId
        /// </summary>
        /// <param name="healthId">The id of health row</param>
        /// <returns>healthrow,healthmedicamentrow,healthpropertierow</returns>
        /// <remarks>2006-08-21</remarks>
        
        public DataSet GetHealthByID(int healthId)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetHealthByID(healthId));
        }

        /// <summary>
        /// Gets all healthrows from journalsystem with one patientID
        /// </summary>
        /// <param name="patientID">Id of patient</param>
        /// <param name="getDeleted">Get deleted or not</param>
        /// <returns>Many health, healthproperty,healthmedicament</returns>
        /// <remarks>2006-08-21</remarks>
        public DataSet GetHealthByCID(int patientID, bool getDeleted)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetHealthByCID(patientID, getDeleted));
        }

        public DataSet GetUnsignedHealthToday(int patientID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetUnsignedHealthToday(patientID));
        }

        /// <summary>
        /// help method to export report
        /// </summary>
        /// <param name="HealthID">Given health id</param>
        /// <param name="healthFieldType">Health field type</param>
        /// <returns>count</returns>
        /// <remarks>30.09.2008</remarks>
        public int CountHealthFieldType(int HealthID, short healthFieldType)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.CountHealthFieldType(HealthID, healthFieldType));
        }

        /// <summary>
        /// Gets all healthrows from journalsystem with one patientID
        /// </summary>
        /// <param name="patientID">Id of patient</param>
        /// <param name="getDeleted">Get deleted or not</param>
        /// <param name="getLocked">Get the locked health journals or not</param>
        /// <returns>Many health, healthproperty,healthmedicament</returns>
        /// <remarks>2006-08-21</remarks>
        public DataSet GetHealthByID(int patientID, bool getDeleted,bool getLocked)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetHealthByID(patientID, getDeleted, getLocked));
        }

        /// <summary>
        /// Gets all medicament from journalsystem
        /// </summary>
        /// <returns>Many medicament</returns>
        /// <remarks>2006-08-21</remarks>
        public DataSet GetAllMedicament()
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetAllMedicament());
        }

        /// <summary>
        /// Gets secondary pateinet numbers for many healthIDs
        /// </summary>
        /// <param name="healthIDs">Guess what, healthIDs</param>
        /// <returns>Secondary patient numbers</returns> 
        /// <remarks>2006-09-15</remarks>
        public DataTable GetSecondaryPatientNumbers(List<int> healthIDs)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetSecondaryPatientNumbers(healthIDs));
        }

        /// <summary>
        /// Gets all healthfields for one employee, where emplyeeId = 0, gets generic health field
        /// </summary>
        /// <param name="employeeID"> employeeID</param>
        /// <returns> healthFieldsData</returns>
        /// <remarks>21.10.2006</remarks>
        public DataSet GetHealthField(int employeeID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetHealthField(employeeID));
        }

        /// <summary>
        /// Checks if given condition codes exist 
        /// </summary>
        /// <param name="code">condition code</param>
        /// <returns>1/0</returns>
        /// <remarks>21.02.2007</remarks>
        public int CheckHealthFieldExists(List<int> code)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.CheckHealthFieldExists(code));
        }

        /// <summary>
        /// Check whether the patient has been registered in the health archive in the last 365 days.
        /// </summary>
        /// <param name="patientID">the patient to check</param>
        /// <returns>true or false</returns>
        /// <remarks>14.11.2007</remarks>
        public bool IsHealthRegistratedWithInAYear(int patientID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.IsHealthRegistratedWithInAYear(patientID));
        }

        /// <summary>
        /// sink info in TVHEFORM tables TVHEFELT-TVHEFTYP
        /// </summary>
        /// <param name="dsToSave">dataSet with information about new conditions codes or new labels for them</param>
        /// <param name="employeeID">ID of employee that made changes</param>
        /// <returns>return dataset with update info</returns>  
        public DataSet UpdateHealthField(DataSet dsToSave, int employeeID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.UpdateHealthField(dsToSave, employeeID));
        }

        public DataSet GetTreatmentDynamic()
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetTreatmentDynamic());
        }

        public DataSet GetTreatmentSchedularPriceList(bool ortho)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetTreatmentSchedularPriceList(ortho));
        }

        /// <summary>
        /// Gets all generic dentaltreatments, Have not been in use since 2002.
        /// </summary>
        /// <returns>Dataset with dentaltreatments</returns>
        public DataSet GetTreatmentListSetup()
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetTreatmentListSetup());
        }
        /// <summary>
        /// Takes a dataset and calculates, replaces +RID, +X, +Y, +DELCLINICID, then inserts 
        /// the record and registers it on the patient and sends socket and tabletupdates,
        /// also updateAMLog, (Inserts a TVR record to the table TVTVR table)
        /// 
        /// Inserts a specific record in the Journal of a patient
        /// </summary>
        /// <param name="dsToSave">Contains single records as rows</param>
        /// <returns>The data saved including id</returns>
        /// <remarks>12.02.2007</remarks>
        public DataSet InsertRecord(DataSet dsToSave)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.InsertRecord(dsToSave));
        }

        /// <summary>
        /// This overload sets behDato to null and forwards, which leaves the treatment date unset.
        /// </summary>
        public int InsertRecord(ref SqlConnection sqlConn, ref SqlTransaction sqlTrans, int BID, int RID, int PID, DateTime dato, object TVRID, short kode, object tekst,
            object fakturert, object status, object hon, object takst, object utskTekst, object takstID, object internalCode, object priceCode,
            object priceList_GUID, object price_GUID, bool TVR99, object insuranceSystem,
            object FKHon, object FKHon2, object fordeling, object garanti, object AID, object forhojdErs, object AHon, object codeX)
        {
            // A null treatment date is passed on as-is. The overload it calls then adds Skjult =
            // 0.
            object behDato = null;
            return InsertRecord(ref sqlConn, ref sqlTrans, BID, RID, PID, dato, TVRID, kode, tekst, fakturert, status, hon, takst, utskTekst, takstID, internalCode, priceCode, priceList_GUID, price_GUID, TVR99, insuranceSystem,
            FKHon, FKHon2, fordeling, garanti, AID, forhojdErs, AHon, codeX, behDato);
        }

        /// <summary>
        /// This overload sets Skjult to 0 and forwards, so records inserted through it are not
        /// hidden.
        /// </summary>
        public int InsertRecord(ref SqlConnection sqlConn, ref SqlTransaction sqlTrans, int BID, int RID, int PID, DateTime dato, object TVRID, short kode, object tekst,
            object fakturert, object status, object hon, object takst, object utskTekst, object takstID, object internalCode, object priceCode,
            object priceList_GUID, object price_GUID, bool TVR99, object insuranceSystem,
            object FKHon, object FKHon2, object fordeling, object garanti, object AID, object forhojdErs, object AHon, object codeX, object behDato)
        {
            // The value 0 is boxed as an int because the full overload takes Skjult as object.
            object Skjult = 0;
            return InsertRecord(ref sqlConn, ref sqlTrans, BID, RID, PID, dato, TVRID, kode, tekst, fakturert, status, hon, takst, utskTekst, takstID, internalCode, priceCode, priceList_GUID, price_GUID, TVR99, insuranceSystem,
            FKHon, FKHon2, fordeling, garanti, AID, forhojdErs, AHon, codeX, behDato, Skjult);
        }

        /// <summary>
        /// [+RID, +X +Y +DELCLINICID are replaced by dentolibretto with current employeeID. 
        /// Then stores information in the table BETestText FORM TVRID]
        /// 
        /// Inserts a specific record in the Journal of a patient then the record is registered on the 
        /// patient and sends socket and tabletupdates, also is sent to dentosys.
        /// 
        /// Registrerer i kjernen når en takst skal registreres f.eks. skal man i utredningen "starte behandling" 
        /// og sier i tabellen BETestText hvorvidt brukeren vil registrere takst, sosialklinikken trenger ikke det.
        /// </summary>
        /// <param name="sqlConn">The sqlConncetion from the web-service</param>
        /// <param name="sqlTrans">SqlTransaction from the web-service</param>
        /// <param name="BID">BusinessID </param>
        /// <param name="RID">RID not used anymore</param>
        /// <param name="PID">PatientID </param>
        /// <param name="dato">Record date</param>
        /// <param name="TVRID">instead of "+RID" Stored in BETextTest making it possible to find record going to dentosys</param>
        /// <param name="kode">Code</param>
        /// <param name="tekst">Text</param>
        /// <param name="fakturert">If the record has been invoiced 0=no 1=yes</param>
        /// <param name="status">recordStatus</param>
        /// <param name="hon">Ekstra honorar - Typically Type4 Text</param>
        /// <param name="takst">Type2 where the user could manually override the calculated amount</param>
        /// <param name="utskTekst">PrintoutText</param>
        /// <param name="takstID">Type1 Who has maded this entry eg emplid</param>
        /// <param name="internalCode">Type1 int government Code 122 olj no longer used 111 is no longer in use</param>
        /// <param name="priceCode">Type2 answer 3</param>
        /// <param name="priceList_GUID">Type1 prislist id in version 5.2...</param>
        /// <param name="price_GUID">Type1 guid pris id in version 5.2...</param>
        /// <param name="TVR99">Not used anymore Type2 Dos int (3,5) si/paar</param>
        /// <param name="insuranceSystem">Type2 forsterrelse int, Type2 FOR systemkode_id</param>
        /// <param name="FKHon">Not used anymore Type2 Type4 hon2 text</param>
        /// <param name="FKHon2">Not used anymore Type2 FOR systemhoner_id ^</param>
        /// <param name="fordeling">Type2 Aprovedprocent</param>
        /// <param name="garanti">Type2 Garanti 1</param>
        /// <param name="AID">not used Type2 ?int ???referanse diag</param>
        /// <param name="forhojdErs">Type2 Ja/nei</param>
        /// <param name="AHon">Type2 Ettkod/felleskod int</param>
        /// <param name="codeX">Type2 Rip off txt</param>
        /// <param name="behDato">Treatment date from browser, typically for work group 2</param>
        /// <param name="Skjult">Hidden flag for the record</param>
        /// <returns>Inserted record ID</returns>
        /// <remarks>2007-02-16</remarks>
        public int InsertRecord(ref SqlConnection sqlConn, ref SqlTransaction sqlTrans, int BID, int RID, int PID, DateTime dato, object TVRID, short kode, object tekst,
            object fakturert, object status, object hon, object takst, object utskTekst, object takstID, object internalCode, object priceCode,
            object priceList_GUID, object price_GUID, bool TVR99, object insuranceSystem,
            object FKHon, object FKHon2, object fordeling, object garanti, object AID, object forhojdErs, object AHon, object codeX, object behDato, object Skjult)
        {
            // The employee id comes from the active user and is added to the arguments right after
            // takstID. The caller cannot supply it.
            int employeeID = _opusGlb.ActiveUser.UserID;

            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            // The argument order must match Dental.InsertRecord, where employeeID sits between
            // takstID and internalCode. Many of the parameters are object, so the compiler will
            // not catch a swapped argument.
            return (d.InsertRecord(ref sqlConn, ref sqlTrans, BID, RID, PID, dato, TVRID, kode, tekst,
              fakturert, status, hon, takst, utskTekst, takstID,employeeID, internalCode, priceCode,
              priceList_GUID, price_GUID, TVR99, insuranceSystem,
              FKHon, FKHon2, fordeling, garanti, AID, forhojdErs, AHon, codeX, behDato,Skjult));
        }

        public void InsertOriginalRecordTextInArchive(int journalID, string text, string printoutText)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;

            d.InsertOriginalRecordTextInArchive(journalID, text, printoutText);
        }

        /// <summary>
        /// The caller's connection and transaction are reused, so this update commits or rolls back
        /// together with the caller's other work.
        /// </summary>
        public bool UpdateRecordTVRIDByID(ref SqlConnection sqlConn, ref SqlTransaction sqlTrans, int ID, int TVRID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;

            return d.UpdateRecordTVRIDByID(ref sqlConn, ref sqlTrans, ID, TVRID);
        }

        /// <summary>
        /// Creates a gathered invoice between two dates
        /// </summary>
        /// <param name="sqlConn">Web-service-sqlConn</param>
        /// <param name="sqlTransaction">sqlTranser</param>
        /// <param name="employeeLicenseID">active employee as emplicense id</param>
        /// <param name="businessLicenseID">active clinic as bussiclinid id</param>
        /// <param name="customerID">patientID</param>
        /// <param name="recordText">Contains info about the records included in invoice</param>
        /// <param name="userID">employeeID</param>
        /// <param name="recordsToSetInvoicedWithRecordID">List of recordIDs that will be connected to the created gathered invoice</param>
        /// <param name="dueDate">Forfallsdato - the date whe the invoice forfalls</param>
        /// <param name="nextReminderDate">if not payed by forfallsdato(dueDate) sending reminder on this date</param>
        /// <param name="invoiceAmount">totalt sum to pay in invoice</param>
        /// <param name="paymentIDText">som skal vre betalt</param>
        /// <remarks>2007-10-11 v_5.1.4</remarks>
        public decimal CreateGatheredInvoice(ref SqlConnection sqlConn, ref SqlTransaction sqlTransaction, int employeeLicenseID,
            int businessLicenseID, int customerID, string recordText, string recordDiffExtraChargeText,
            string recordDiffLessChargeText, int userID, ArrayList recordsToSetInvoicedWithRecordID, DateTime dueDate,
            DateTime nextReminderDate, decimal invoiceAmount, int seFKResponseMessageID, string paymentIDText)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            // The invoice is created inside the caller's transaction. The decimal returned comes
            // from the business layer, and nothing here compares it to invoiceAmount.
            return (d.CreateGatheredInvoice(ref sqlConn, ref sqlTransaction,  employeeLicenseID,
             businessLicenseID,  customerID,  recordText,  recordDiffExtraChargeText,
             recordDiffLessChargeText,  userID,  recordsToSetInvoicedWithRecordID,  dueDate,
             nextReminderDate,  invoiceAmount, seFKResponseMessageID, paymentIDText));
        }

        /// <summary>
        /// Opens a connection to dentosys and attempts to insert a subscriptionRecordDebet and
        /// a subscriptionRecordCredit record. This is done as the records are created as credit/debet
        /// records on the insurance-office
        /// </summary>
        /// <param name="employeeLicenseID">The employee license that the web service received</param>
        /// <param name="businessLicenseID">The clinic the webss received</param>
        /// <param name="customerID">the patientID</param>
        /// <param name="customerTVRID">invisible text for the record</param>
        /// <param name="recordTextPatient">The record text going to the attached record in patient-card</param>
        /// <param name="recordTextContract">The record text going to the attached record in in condract-card</param>
        /// <param name="userID">employeeID form webservice</param>
        /// <param name="noOfATB">Type2 antal aktiv behandling Retreived from table:SEDCCon field: NoOfATB_F</param>
        /// <param name="atbAmount">Type2 belop aktiv behandling</param>
        /// <param name="SeDentalCareContractMessageID">Primary key of record in table:SEDCCon</param>
        /// <param name="AbonnementID">Type2 die (PrivatAvtaleId) - ID so send to FINNI - field:EX3Id (gets it trough the service layer)</param>
        /// <param name="stbAmount">Type2 belop Særskilt behandling</param>
        /// <returns>true or false</returns>
        /// <remarks>12-10-07</remarks>
        public bool CreateSeSubscriptionATBRecord(int employeeLicenseID, int businessLicenseID, int customerID,
            int customerTVRID, string recordTextPatient, string recordTextContract, int userID, int noOfATB,
            decimal atbAmount, int SeDentalCareContractMessageID, int AbonnementID, decimal stbAmount = 0)
        {

            // When stbAmount is left out, it defaults to 0 and is forwarded as 0.
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.CreateSeSubscriptionATBRecord(employeeLicenseID, businessLicenseID, customerID, customerTVRID,
             recordTextPatient, recordTextContract, userID, noOfATB, atbAmount, SeDentalCareContractMessageID, AbonnementID, stbAmount));
        }

        /// <summary>
        /// Delete from DentosysCore
        /// DELETE FROM TVRTESTTEXT WHERE BID = @BID AND RID = @RID AND PID = @PID AND ID = @ID
        /// </summary>
        public void DeleteOriginalRecordTextInArchive(int journalID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;

            d.DeleteOriginalRecordTextInArchive(journalID);
        }

        /// <summary>
        /// Checks if the record is also invoiced then the activeUser has to be in the same 
        /// factureringgrp as the invoice was registered.
        /// 
        /// Checks if the Cores invoicingnr is not 0 then it must also be an autoInvoice
        /// 
        /// CheckIfEmployeesAreInTheSameFacturaringGrp
        /// </summary>
        /// <param name="journalID">Record ID</param>
        /// <returns>true or false</returns>
        /// <remarks>2007-04-10</remarks>
        public bool IsRecordConnectedToAutoInvoicing(int journalID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.IsRecordConnectedToAutoInvoicing(journalID));
        }

        /// <summary>
        /// Exports the receipts of an invoice to file, using the export type and care model
        /// from the county setting of the active customer when the customer is a patient.
        /// </summary>
        /// <param name="invoiceId">primary key in FAKIdents</param>
        /// <param name="invoiceAmount">Total amount</param>
        /// <param name="faktDate">invoice date</param>
        /// <param name="isSymfoni">Export for the alternative format</param>
        public DataSet ExportReceiptsToFile(int invoiceId, double invoiceAmount, DateTime faktDate, bool isSymfoni = false)
        {
            //retrieve export type from the customer's county setting
            eInvoiceExportType exportType = eInvoiceExportType.UPDATE;
            // These defaults stay in effect when the active customer is not a patient: UPDATE
            // export type, an empty care model and actor id 0.
            string careModel = "";
            int SioActorId = 0;
            // Only a patient customer supplies a county setting. Any other actor type keeps the
            // defaults above.
            if (_opusGlb.ActiveCustomer.ActorType == ActorType.Patient)
            {
                // The county's stored export type is cast straight to the enum. A value outside
                // the defined members still passes through as an undefined enum value.
                exportType = _opusGlb.ActiveCustomer.CountySetting.InvoiceExportType;
                careModel = _opusGlb.ActiveCustomer.CountySetting.CareModel;
                // The active customer's actor id is sent as the SioActorId.
                SioActorId = _opusGlb.ActiveCustomer.ActorID;
            } 

            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            // The export settings come from the process-wide active customer, not from the
            // invoice. The invoice id and the customer must therefore belong together at call
            // time.
            return (d.ExportReceiptsToFile(invoiceId, invoiceAmount, faktDate, exportType, careModel, SioActorId, isSymfoni));
            
        
        
        }

        /// <summary>
        /// Registrates a text (TVTNR1GrupperTekst - c_Recordtext)the same time 
        /// as the patient med the locked symbol (1/0 Lasolagt, TVT1).
        /// 
        /// Register the text and patient as lockedfor charge used in combo box in journal
        /// This is the "Avvist fordi ugyldig"-record
        /// </summary>
        public virtual int InsertPatientLockedText(int employeeLicenseID, int businessLicenseID, int customerID, string recordText, int userID)
        {

            // This method is virtual, so a subclass may replace this forwarding.
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.InsertPatientLockedText(employeeLicenseID, businessLicenseID, customerID, recordText, userID));
        }

        /// <summary>
        /// Without a date, the business layer decides which moment the active price list is taken
        /// from.
        /// </summary>
        public Guid GetActiveInsurancePriceListGuid()
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetActiveInsurancePriceListGuid());
        }

        /// <summary>
        /// Use this overload when pricing a past treatment, so that the list valid on treatmentDate
        /// is chosen.
        /// </summary>
        public Guid GetActiveInsurancePriceListGuid(DateTime treatmentDate)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetActiveInsurancePriceListGuid(treatmentDate));
        }

        public DataSet GetReferencePriceList(Guid priceListGUID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetReferencePriceList(priceListGUID));
        }

        /// <summary>
        /// The elevatedPrice flag is forwarded to pick the elevated reference price when it is set.
        /// </summary>
        public decimal GetReferencePrice(Guid priceListGUID, string treatmentCode, string diagnosisCode, bool elevatedPrice)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetReferencePrice(priceListGUID, treatmentCode, diagnosisCode, elevatedPrice));
        }

        /// <summary>
        /// Finds deepest pocket for patient selecteion filter - all existing records, only filled on the same side as selected ball, or only on the same side above/below 6 mm.
        /// </summary>
        /// <param name="filterDeep">select filter (0 - all existing records, 1 - selected ball, 2 - above/below 6 mm)</param>
        /// <returns>deepest filled pocket - value, deep and position</returns>
        public PeriodontalDeepestPocket GetPeriodontalDeepestPocketByPatientID(int patientID, int filterDeep)
        {
            // Per the summary, filterDeep takes the values 0, 1 or 2. No check is made here, so
            // other values go through unchanged.
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetPeriodontalDeepestPocketByPatientID(patientID, filterDeep));
        }

        /// <summary>
        /// Get the button-label-text and patient emergencynote.
        /// 
        /// Searches SEJournalButtonSetup to get the 3 buttons in journal where user can enter text and note, 
        /// and Searches SEUser to get patienttext about patient having emergencycase (Critical comment), 
        /// also gets info if patient is deleted from system
        /// 
        /// Retreive the 3 types of notes and if patient is a emergency case (marked with a red "!" tour) 
        /// or deleted from the system (c_IsDeleted -> 1).
        /// 
        /// Get information on the action buttons in the patient journal, 
        /// bekreftNote is for Confirmations, bemerkNote is for Notes and 
        /// status is the critical information note on the patient.
        /// 
        /// Customize the buttons depending on the employee, but the employee 
        /// could have another factureringgrp than when the first time using system.
        /// They would still get the first factureringgrp's settings.
        /// </summary>
        /// <param name="employeeID">The employeeID</param>
        /// <returns>patient buttoncontrol textinfo ( 3 labels, note and deletedInfo )</returns>
        public DataSet GtalsaNixButtonSetup(int employeeID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GtalsaNixButtonSetup(employeeID));
        }

        public DataSet GetOriginalRecordTextFromArchive(int patientID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetOriginalRecordTextFromArchive(patientID));
        }

        /// <summary>
        /// Retrieve user info (employees).
        ///
        /// Search SEUser
        ///
        /// Uses this to get info and combobox info about users in UI where its about records. 
        /// </summary>
        /// <returns>list of users</returns>
        public DataSet GetUsers()
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetUsers());    
        }

        /// <summary>
        /// help method to export report
        /// </summary>
        /// <param name="patientID">Patient id where we need data</param>
        /// <returns>DataSet with journal data</returns>
        /// <remarks>13.07.2008</remarks>
        public DataSet GtalsaNixDataByPatientID(int patientID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GtalsaNixDataByPatientID(patientID));
        }

        /// <summary>
        /// help method to export report
        /// </summary>
        /// <param name="patientID">Patient id where we need data</param>
        /// <returns>DataSet with tooth data</returns>
        /// <remarks>13.07.2008</remarks>
        public DataSet GetToothInfoByPatientID(int patientID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetToothInfoByPatientID(patientID));
        }

        /// <summary>
        /// A null treatmentDate is forwarded as null.
        /// </summary>
        public DataSet GetPatientRecordsTVR2008ForHighCostCalculateAmount(int patientID, DateTime? treatmentDate = null)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetPatientRecordsTVR2008ForHighCostCalculateAmount(patientID, treatmentDate));
        }
        
/// <summary>
        /// Checks if the planned records are in the latest pre assessment and marks them as planned.
        ///
        /// </summary>
        /// <param name="patientID">Patient ID</param>
        /// <param name="recordsID">Record ids from Helfor as a comma separated list</param>
        /// <returns>Data set containing only the records that are planned</returns>
        public DataSet CheckPlannedRecordsInPreAssessment(int patientID, string recordsID)
        {
            // The record ids arrive as one comma-separated string and are passed on without
            // parsing.
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.CheckPlannedRecordsInPreAssessment(patientID, recordsID));
        }

        /// <summary>
        /// Checks if the treated records are in the latest pre assessment and marks them as treated.
        ///
        /// </summary>
        /// <param name="patientID">Patient ID</param>
        /// <param name="recordsID">Record ids from Helfor as a comma separated list</param>
        /// <returns>Data set containing only the records that are treated</returns>
        public DataSet CheckTreatedRecordsInPreAssessment(int patientID, string recordsID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.CheckTreatedRecordsInPreAssessment(patientID, recordsID));
        }

        /// <param name="claimID">claim id</param>
        /// <param name="fkActorID">clinic id</param>
        public DataSet GetFK32001ByClaimID(string claimID, int fkActorID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetFK32001ByClaimID(claimID, fkActorID));
        
        }

        /// <summary>
        /// This sits next to GetFK32005ByClaimID_V3 with the same parameters. The two forward to
        /// different Dental methods, so pick the one that matches the claim version.
        /// </summary>
        public DataSet GetFK32005ByClaimID(string contractID, int fkActorID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetFK32005ByClaimID(contractID, fkActorID));

        }

        /// <summary>
        /// Select treatments with a zero amount. 
        /// The amount is zero, but the claim is also waiting in the reply message box.
        /// </summary>
        /// <param name="clinicID">a clinic where the treatment is done</param>
        /// <param name="issueDate">date when the treatment is done</param>
        /// <param name="fkActorID">registration clinic</param>
        /// <returns>treatment ids with zero amounts</returns>
        public DataSet GetRecordsWithZeroAmountClaim(string clinicID, DateTime issueDate, int fkActorID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetRecordsWithZeroAmountClaim(clinicID, issueDate, fkActorID));
        }

        /// <summary>
        /// Select treatments that are partially approved and (corrected)
        /// </summary>
        /// <param name="receivedDate">date when we got the receipt</param>
        /// <param name="sioActorID">registration clinic</param>
        /// <returns>treatment id's as dataset list</returns>
        public DataSet GetPartiallyApprovedRecordsAlreadyCorrected(string clinicID, DateTime receivedDate, int sioActorID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetPartiallyApprovedRecordsAlreadyCorrected(clinicID, receivedDate, sioActorID));
        }

        /// <summary>
        /// Select treatments that are partially approved and (without correction)
        /// </summary>
        /// <param name="receivedDate">date when we got the receipt</param>
        /// <returns>treatment id's as dataset list</returns>
        public DataSet GetPartiallyApprovedRecordsWithoutCorrection(string clinicID, DateTime receivedDate)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetPartiallyApprovedRecordsWithoutCorrection(clinicID, receivedDate));
        }

        public DataSet GetRecordsForCheckStartTreatmentTVR2008(int patientID, int businessLicenseID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetRecordsForCheckStartTreatmentTVR2008(patientID, businessLicenseID));
        }

        /// <summary>
        /// Get the last TVRID from the SQL tabell TVTVR, if noone found 101 will be used The last TVRID+1
        /// 
        /// select max from RID from TVTVR where RID < 100 as int , default 101
        /// </summary>
        public DataSet GetMaxRecordID()
        {
            // The summary describes the numbering rule, but the value comes back as a DataSet. The
            // caller must read it from there.
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetMaxRecordID());
        }

        /// <summary>
        /// The code range from codeStart to codeEnd is passed through, and this layer does not
        /// check that codeStart is at most codeEnd.
        /// </summary>
        public DataTable GetLastJournalCode(int patientId, DateTime date, int codeStart, int codeEnd)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetLastJournalCode(patientId, date, codeStart, codeEnd));
        }

        public DataTable GetLastJournalCodeY(int patientId, DateTime dateTo, int code)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetLastJournalCodeY(patientId, dateTo, code));
        }

        public DataTable GetHighestJournalCodeX(int patientId, DateTime dateTo, int code)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return (d.GetHighestJournalCodeX(patientId, dateTo, code));
        }

        /// <summary>
        /// Returns the number of lower jaw treatment codes for the patient.
        /// </summary>
        /// <param name="PID">Patient ID</param>
        /// <returns>Number of lower jaw treatment codes</returns>
        /// <remarks>12.03.2012</remarks>
        public int GetProsthesisLowerJawCount(int PID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetProsthesisLowerJawCount(PID);
        }

        /// <summary>
        /// Returns the number of upper jaw treatment codes for the patient.
        /// </summary>
        /// <param name="PID">Patient ID</param>
        /// <returns>Number of upper jaw treatment codes</returns>
        /// <remarks>12.03.2012</remarks>
        public int GetProsthesisUpperJawCount(int PID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetProsthesisUpperJawCount(PID);
        }

        /// <summary>
        /// Returns the number of lower jaw implant code.
        /// </summary>
        /// <param name="PID">Patient ID</param>
        /// <returns>Number of lower jaw implant code</returns>
        /// <remarks>12.03.2012</remarks>
        public int GetImplantsLowerJawCount(int PID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetImplantsLowerJawCount(PID);
        }

        /// <summary>
        /// Returns the number of upper jaw implant code.
        /// </summary>
        /// <param name="PID">Patient ID</param>
        /// <returns>Number of upper jaw implant code</returns>
        /// <remarks>12.03.2012</remarks>
        public int GetImplantsUpperJawCount(int PID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetImplantsUpperJawCount(PID);
        }

        /// <summary>
        /// Returns the number of teeth in the upper jaw
        /// </summary>
        /// <param name="PID">Patient ID</param>
        /// <returns>Number of teeth in upper jaw</returns>
        /// <remarks>12.03.2012</remarks>
        public int GetToothCountUpperJaw(int PID)
        {
            Dental d = new Dental();
            d.LoginInfo = this.LoginInfo;
            return d.GetToothCountUpperJaw(PID);
        }
    }
}
