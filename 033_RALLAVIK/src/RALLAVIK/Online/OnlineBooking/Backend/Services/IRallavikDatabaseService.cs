/*
 * Declares the one contract through which the online booking backend reads and writes a Rallavik
 * database, covering connection details, clinician time-slot sync, bookings, patients, invoices,
 * journals, guardians, insurance records and settlements. The members are declarations only, so
 * any rule about call order or shared state is left to the implementations. The aliases here make
 * Patient and Clinician mean the Model types throughout this interface, even though Entities.Orm
 * is also imported, because a using alias wins over a namespace import. Settlement is written with
 * its full namespace so that it names the Entities.Orm type.
 */
using Clinician = Rallavik.Online.OnlineBooking.Model.Clinician;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.DTO;
using Rallavik.Online.OnlineBooking.Model.Health;
using Rallavik.Online.OnlineBooking.Model.Invoices;
using Rallavik.Online.OnlineBooking.Model.Journal;
using Rallavik.Online.OnlineBooking.Model.Mouth;
using Rallavik.Online.OnlineBooking.Model.Orm;
using Rallavik.Online.OnlineBooking.Model.Prescription;
using Rallavik.Online.OnlineBooking.Model.ToothInsurance;
using System;
using System.Collections.Generic;
using Patient = Rallavik.Online.OnlineBooking.Model.Patient;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    public interface IRallavikDatabaseService
    {
        ConnectionString ConnectionString { get; }

        /// <summary>
        /// Nullable and settable, unlike the other two properties, so the ID may be absent or
        /// assigned after the service is created.
        /// </summary>
        Guid? RallavikDatabaseID { get; set; }

        string DatabaseName { get; }

        RallavikDatabase GetRallavikDatabase();

        /// <summary>
        /// highestTS arrives as a raw byte array, and syncTo is a separate DateTime cut-off.
        /// </summary>
        ClinicianSyncValueCollection GetClinicianSyncCollection(byte[] highestTS, DateTime syncTo);

        IEnumerable<TimeSlot> GetClinicianTimeSlots(Clinician clinician, DateTime from, DateTime to);

        /// <summary>
        /// Takes the same clinician and date-range arguments as GetClinicianTimeSlots, so a caller
        /// can pass identical bounds to both.
        /// </summary>
        void MarkExported(Clinician clinician, DateTime from, DateTime to);

        IEnumerable<PrivateCertificate> GetCertificates();

        byte[] GetLicenseData();

        /// <summary>
        /// When selectionMode is omitted, Pending is used; the NO variant below has the same
        /// parameters and default.
        /// </summary>
        Booking[] GetBookingByPatient(Patient patient, BookingSelectionModeEnum selectionMode = BookingSelectionModeEnum.Pending);
        Booking[] GetBookingByPatientNO(Patient patient, BookingSelectionModeEnum selectionMode = BookingSelectionModeEnum.Pending);

        /// <summary>
        /// message defaults to an empty string rather than null, and createCustomerNumber defaults
        /// to false; CreateBookingNO has the same defaults.
        /// </summary>
        Booking CreateBooking(TimeSlot timeSlot, Patient patient, bool secureLogin, string message = "", bool createCustomerNumber = false);

        Booking CreateBookingNO(TimeSlot timeSlot, Patient patient, bool secureLogin, string message = "", bool createCustomerNumber = false);

        /// <summary>
        /// Identifies the booking by ID together with a patient ID, and returns a Booking rather
        /// than void.
        /// </summary>
        Booking CancelBooking(int bookingID, int patientID, PersonalIdentification rescheduledBy, FlexibilitySettings flexibilitySettings);

        /// <summary>
        /// The optional arguments default to an empty message, registerInJournal false,
        /// hoursBeforeCurrentLimit 0 and allowAllReschedule false, so a call with only the first
        /// three arguments sets none of them.
        /// </summary>
        Booking ModifyBooking(int bookingID, TimeSlot newTimeSlot, PersonalIdentification rescheduledBy, string message = "", bool registerInJournal = false, int hoursBeforeCurrentLimit = 0, bool allowAllReschedule = false);

        void CreatePayment(int bookingID, PersonalIdentification patient, double amount);

        IEnumerable<BookingDrabevik> GetDrabevikBookings(IEnumerable<Patient> patients, BookingSelectionModeEnum selectionMode = BookingSelectionModeEnum.Pending);

        /// <summary>
        /// GetPatient has three overloads, keyed by personal identification, by integer ID or by an
        /// existing Patient; the int? return type of GetPatientId lets it return null.
        /// </summary>
        Patient GetPatient(PersonalIdentification personalNo);

        List<Patient> SearchPatients(PersonalIdentification patientSsn);

        int? GetPatientId(PersonalIdentification personalNo);

        Patient GetPatient(int patentID);

        Patient GetPatient(Patient patient);

        Patient[] GetPatientChildren(PersonalIdentification personalNo);

        Patient CreatePatient(int clinicID, int clinicianID, Patient patient, bool activatePatient = false);

        HealthDeclaration GetLatestHealthDeclaration(PersonalIdentification patient);

        void RegisterHealthDeclaration(PersonalIdentification patient, HealthDeclaration declaration);

        IEnumerable<Invoice> GetAllForPatient(PersonalIdentification patientId, SubscriptionFilter subscriptionFilter);

        IEnumerable<Invoice> GetUnexportedForPatient(PersonalIdentification patientId, int clinicId, SubscriptionFilter subscriptionFilter = SubscriptionFilter.All);

        /// <summary>
        /// Because of the Obsolete attribute, every call site gets a compiler warning; the V2 form
        /// returns InvoiceBatchItem values and takes a subscription filter that defaults to All.
        /// </summary>
        [Obsolete("The performance here is worse than for V2. Remove method once tests are complete")]
        IEnumerable<Invoice> UnpaidForAllPatients();
        IEnumerable<InvoiceBatchItem> UnpaidForAllPatientsV2(SubscriptionFilter subscriptionFilter = SubscriptionFilter.All);

        List<InvoiceOnlineReference> GetExportableInvoicesForClinic(InvoiceExportListCriteria exportListCriteria);

        /// <summary>
        /// Every filter after clinicId is optional and defaults to null.
        /// </summary>
        IEnumerable<InvoiceV2> GetUnexportedInvoicesForClinic(int clinicId, DateTime? fromDate = null, DateTime? birthDate = null, string extraDigits = null);

        /// <summary>
        /// Takes an exportType string, whereas ConfirmInvoiceExported further down takes only the
        /// invoice ID.
        /// </summary>
        void ConfirmInvoiceExport(int invoiceId, string exportType);

        Invoice GetInvoiceById(int invoiceId);

        /// <summary>
        /// Three typed lookups keyed by the same invoiceId, one for each invoice kind, beside the
        /// general GetInvoiceById.
        /// </summary>
        PatientInvoice GetSpecificPatientInvoice(int invoiceId);
        CompanyInvoice GetSpecificCompanyInvoice(int invoiceId);
        RallavikCustomerInvoice GetSpecificRallavikCustomerInvoice(int invoiceId);

        void MarkPatientAsArrived(PersonalIdentification patientId, int clinicId);

        JournalPrintout GetPatientJournalPrintout(JournalSearchCriteria criteria);

        /// <summary>
        /// businessId is optional and defaults to null.
        /// </summary>
        IEnumerable<CostEstimate> GetPatientCostEstimates(PersonalIdentification personalNumber, int? businessId = null);

        IEnumerable<Referral> GetReferrals(PersonalIdentification personalIdentification);

        IEnumerable<Prescription> GetPrescriptions(PersonalIdentification personalNumber);

        Guardian GetGuardian(PersonalIdentification guardianIdentification);

        /// <summary>
        /// Returns a bool rather than void, so callers can check the outcome.
        /// </summary>
        bool SetGuardianAccess(PersonalIdentification guardianSSN, PersonalIdentification patientSSN, bool hasAccess);

        IEnumerable<BookingDrabevik> GetGuardianBookings(PersonalIdentification guardianSSN, BookingSelectionModeEnum selectionMode = BookingSelectionModeEnum.Pending);

        IEnumerable<Patient> GetGuardianPatients(PersonalIdentification guardianIdentification);

        void AddJournalFreeTextEntry(JournalFreeTextEntry entry);

        IEnumerable<ToothStatus> GetTeethForPatient(PersonalIdentification identification);

        /// <summary>
        /// Takes one toothNumber, while GetTeethForPatient returns a sequence for the whole
        /// patient.
        /// </summary>
        ToothTreatments GetToothForPatient(PersonalIdentification identification, int toothNumber);

        SmsLoginOptions GetLoginOptions(PersonalIdentification identification);
        void MakeFinalPayment(int invoiceId);
        void ConfirmInvoiceExported(int invoiceId);
        /// <summary>
        /// This member and its V2 form take the same parameters; only the element type differs,
        /// Invoice versus InvoiceBatchItem.
        /// </summary>
        IEnumerable<Invoice> GetUnexportedInvoicesFromDate(DateTime fromDate, SubscriptionFilter subscriptionFilter);
        IEnumerable<InvoiceBatchItem> GetUnexportedInvoicesFromDateV2(DateTime fromDate, SubscriptionFilter subscriptionFilter);

        /// <summary>
        /// Registering, cancelling and listing NTHF insurance each take a dedicated parameter
        /// object.
        /// </summary>
        void RegisterNTHFInsurance(NTHFRegisterParameters parameters);

        void CancelNTHFInsurance(NTHFCancelParameters parameters);

        IEnumerable<NTHFRecordRow> GetInsuranceRecords(NTHFRecordListParameters parameters);

        List<ClinicAccountDTO> GetClinicAccounts();

        void RegisterDataAccessRevoked(NTHFConsentRevocation revocation);
        Version GetRallavikDatabaseVersion();

        Certificate GetSioCertificate();
        List<Certificate> GetAllSioCertificates();
        /// <summary>
        /// Looks up by businessId, the same key used by GetBusinessResponsibleClinicianSSN and the
        /// settlement members.
        /// </summary>
        string GetClinicSioNumber(int businessId);
        /// <summary>
        /// clinicId is optional and defaults to null.
        /// </summary>
        IList<ClinicV2> GetDetailedClinics(int? clinicId = null);
        DateTime GetDatabaseCreationDateTime();
        PersonalIdentification GetBusinessResponsibleClinicianSSN(int businessId);
        SocialInsuranceOfficePatient GetSocialInsuranceOfficePatientById(int id);
        void AddNewSocialInsuranceOfficePatient(SocialInsuranceOfficePatient newSioPatient);
        void UpdateSocialInsuranceOfficePatient(SocialInsuranceOfficePatient sioPatient);

        IEnumerable<PatientRevenue> GetPatientRevenue(int year);

        IEnumerable<PatientBooking> GetPatientsActiveBookings(DateTime fromDate, DateTime toDate);

        void GetBookingNotification(int id);

        IEnumerable<BookingNotification> GetAllBookingNotifications();
        void AddBookingNotificationIfConsentGranted(Booking booking, BookingNotificationType changeType);

        void UpdatePatient(Patient patient);

        IList<ClinicV2> GetOptinClinics();
        IEnumerable<BookingSearchResult> GetBookingSearchResults(BookingSearchCriteria criteria);
        /// <summary>
        /// Takes the settlement file content as a raw string plus a businessId, whereas
        /// ISettlementService.RegisterSettlement takes a Settlement that is already built;
        /// ViewSettlement has the same parameters in both.
        /// </summary>
        Rallavik.Online.OnlineBooking.Backend.Entities.Orm.Settlement RegisterSettlement(string settlementFileContent, int businessId);

        Rallavik.Online.OnlineBooking.Backend.Entities.Orm.Settlement ViewSettlement(int id, int businessId);

        bool UseLegacyTimeSlotSync();
        /// <summary>
        /// Takes the same clinician and date-range inputs as GetClinicianTimeSlots but returns
        /// AvailableTimeslotBatch values instead of TimeSlot; UseLegacyTimeSlotSync is declared
        /// directly beside it.
        /// </summary>
        IEnumerable<AvailableTimeslotBatch> GetClinicianTimeSlotsV2(Clinician clinician, DateTime fromDate, DateTime toDate);
    }
}
