/*
 * Implements IRallavikDatabaseService as a thin layer over data controllers and services. Every
 * public method builds a fresh controller or service from the stored connection string, forwards
 * its arguments and returns the result unchanged. A few methods add logic of their own: a
 * date-range check before reading free time slots, lookups and an ownership check before a
 * payment, a permission gate before a booking notification is stored, a checksummed Settlement
 * record, and a version comparison that picks the time-slot sync path. No call order is required,
 * and every call opens its own controller.
 */
using Clinician = Rallavik.Online.OnlineBooking.Model.Clinician;
using BELSAVEL.DesktopApplication;
using log4net;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Utils.Date;
using Rallavik.Online.OnlineBooking.Backend.Business;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.AppointmentBookings;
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
using System.Linq;
using System.Security.Cryptography;
using System.Text;
using Certificate = Rallavik.Online.OnlineBooking.Backend.Entities.Orm.Certificate;
using Patient = Rallavik.Online.OnlineBooking.Model.Patient;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    /// <summary>
    /// Each method creates a new controller or service over the same connection string, so calls
    /// share no state apart from the connection string and RallavikDatabaseID.
    /// </summary>
    public class RallavikDatabaseService : IRallavikDatabaseService
    {
        /// <summary>
        /// Set once in the constructor and never reassigned. Because the constructor rejects null,
        /// every method can pass it to a controller without checking it.
        /// </summary>
        private readonly ConnectionString _connectionString;

        /// <summary>
        /// Only the connection string is taken here, so building the service runs no database
        /// query.
        /// </summary>
        public RallavikDatabaseService(ConnectionString connectionString) {
            // A null argument throws ArgumentNullException at construction rather than failing
            // later inside some controller.
            _connectionString = connectionString ?? throw new ArgumentNullException(nameof(connectionString));
        }
        /// <summary>
        /// Returns the same instance held in the field. GetClinicianSyncCollection reads it through
        /// this property, and every other method reads the field directly.
        /// </summary>
        public ConnectionString ConnectionString => _connectionString;

        /// <summary>
        /// Read from the connection string's DatbaseName member without any query, so it works even
        /// when the database cannot be reached.
        /// </summary>
        public string DatabaseName => _connectionString.DatbaseName;

        /// <summary>
        /// This property is not filled by the constructor. It is set only by GetRallavikDatabaseID or
        /// by a caller.
        /// </summary>
        public Guid? RallavikDatabaseID { get; set; }


        /// <summary>
        /// Loads the full database object through GetComplete. When the controller returns null,
        /// that null reaches the caller unchanged and no name is set.
        /// </summary>
        public RallavikDatabase GetRallavikDatabase()
        {
            DatabaseController databaseController = new DatabaseController(_connectionString);
            var database = databaseController.GetComplete();
            if (database != null)
            {
                // Overwrites whatever name the controller loaded, so the returned Name always
                // matches the DatabaseName property of this service.
                database.Name = _connectionString.DatbaseName;
            }
            return database;
        }

        /// <summary>
        /// Checks the range, loads the barebone database and passes it, with the clinician and both
        /// dates, to FreeBookingController.
        /// </summary>
        public IEnumerable<TimeSlot> GetClinicianTimeSlots(Clinician clinician, DateTime fromDate, DateTime toDate) {
            // The comparison is strict, so fromDate equal to toDate is accepted. A fromDate one
            // day after toDate throws InvalidOperationException before any controller is created
            // or any query runs.
            if (fromDate > toDate) {
                throw new InvalidOperationException("OpusDatabaseService::GetClinicianTimeSlots: toDate must be greater than fromDate.");
            }

            DatabaseController databaseController = new DatabaseController(_connectionString);
            // The barebone database object is passed straight into GetFreeTimeSlots. It is not
            // used anywhere else in this method.
            RallavikDatabase database = databaseController.GetBarebone();

            IFreeBookingController freeBookingController=new FreeBookingController(_connectionString);
            return freeBookingController.GetFreeTimeSlots(database,clinician,fromDate,toDate);
        }

        /// <summary>
        /// Unlike GetClinicianTimeSlots, this version does no range check and leaves any validation
        /// to AppointmentBookService. A null clinician throws NullReferenceException when the
        /// criteria read its ClinicID.
        /// </summary>
        public IEnumerable<AvailableTimeslotBatch> GetClinicianTimeSlotsV2(Clinician clinician, DateTime fromDate, DateTime toDate) {

            DatabaseController databaseController = new DatabaseController(_connectionString);
            RallavikDatabase database = databaseController.GetBarebone();

            AppointmentBookService appointmentBookService = new AppointmentBookService(_connectionString);
            // The database ID comes from the barebone database loaded just above, not from the
            // cached RallavikDatabaseID property.
            GetAvailableTimesCriteria criteria = new GetAvailableTimesCriteria(database.RallavikDatabaseID, fromDate, toDate, clinician.ClinicID, clinician.ID);

            return appointmentBookService.GetAvailableTimes(criteria);
        }

        /// <summary>
        /// Forwards the clinician and range as given. No check is made here that from is earlier
        /// than to.
        /// </summary>
        public void MarkExported(Clinician clinician, DateTime from, DateTime to) {
            IFreeBookingController freeBookingController = new FreeBookingController(_connectionString);
            freeBookingController.MarkExported(clinician, from, to);
        }

        public IEnumerable<PrivateCertificate> GetCertificates() {
            ICertificateController certificateController = new CertificateController(_connectionString);
            IEnumerable<PrivateCertificate> certificates = certificateController.GetCertificates();

            return certificates;
        }

        /// <summary>
        /// Reads the general settings again on every call and returns only their License bytes.
        /// Nothing is cached between calls.
        /// </summary>
        public byte[] GetLicenseData() {
            var settingsController = new SettingsController(_connectionString);
            DatabaseInformation generalSettings = settingsController.GetGeneralSettings();
            return generalSettings.License;
        }


        /// <summary>
        /// Which bookings come back depends on selectionMode, which is passed to the controller
        /// unchanged.
        /// </summary>
        public Booking[] GetBookingByPatient(Patient patient, BookingSelectionModeEnum selectionMode)
        {
            IBookingController bookingController = new BookingController(_connectionString);
            Booking[] bookings = bookingController.GetBookingByPatient(patient, selectionMode);
            return bookings;
        }

        /// <summary>
        /// Accepts several patients at once and returns one combined sequence from
        /// BookingControllerDrabevik.
        /// </summary>
        public IEnumerable<BookingDrabevik> GetDrabevikBookings(IEnumerable<Patient> patients, BookingSelectionModeEnum selectionMode)
        {
            IBookingControllerDrabevik bookingControllerDrabevik = new BookingControllerDrabevik(_connectionString);
            return bookingControllerDrabevik.GetBookings(patients, selectionMode);
        }

        public Booking[] GetBookingByPatientNO(Patient patient, BookingSelectionModeEnum selectionMode)
        {
            IBookingController bookingController = new BookingController(_connectionString);
            Booking[] bookings = bookingController.GetBookingByPatientNO(patient, selectionMode);
            return bookings;
        }

        /// <summary>
        /// Same as CreateBookingNO except for the fifth controller argument. This method passes
        /// false and CreateBookingNO passes true. createCustomerNumber defaults to false.
        /// </summary>
        public Booking CreateBooking(TimeSlot timeSlot, Patient patient, bool secureLogin, string message, bool createCustomerNumber = false)
        {
            IBookingController bookingController = new BookingController(_connectionString);
            Booking booking = bookingController.CreateBooking(timeSlot, patient, secureLogin, message, false, createCustomerNumber);
            return booking;
        }


        /// <summary>
        /// Passes true as the fifth argument to the same CreateBooking controller method. Every
        /// other argument is forwarded exactly as in CreateBooking.
        /// </summary>
        public Booking CreateBookingNO(TimeSlot timeSlot, Patient patient, bool secureLogin, string message, bool createCustomerNumber = false)
        {
            IBookingController bookingController = new BookingController(_connectionString);
            Booking booking = bookingController.CreateBooking(timeSlot, patient, secureLogin, message, true, createCustomerNumber);
            return booking;
        }

        /// <summary>
        /// Returns the Booking that the controller hands back after cancelling. rescheduledBy and
        /// flexibilitySettings are forwarded unchanged.
        /// </summary>
        public Booking CancelBooking(int bookingID, int patientID, PersonalIdentification rescheduledBy, FlexibilitySettings flexibilitySettings)
        {
            IBookingController bookingController = new BookingController(_connectionString);
            return bookingController.CancelBooking(bookingID, patientID, rescheduledBy, flexibilitySettings);
        }

        /// <summary>
        /// The optional values default to an empty message, no journal entry, an
        /// hoursBeforeCurrentLimit of 0 and allowAllReschedule false, and all of them reach the
        /// controller as given.
        /// </summary>
        public Booking ModifyBooking(int bookingID, TimeSlot newTimeSlot, PersonalIdentification rescehduledBy, string message = "", bool registerInJournal = false, int hoursBeforeCurrentLimit = 0, bool allowAllReschedule = false)
        {
            IBookingController bookingController = new BookingController(_connectionString);
            return bookingController.ModifyBooking(bookingID, newTimeSlot, rescehduledBy, message, registerInJournal, hoursBeforeCurrentLimit, allowAllReschedule);
        }

        /// <summary>
        /// Both lookups run before any check. The payment is created only when the booking exists,
        /// the patient exists and the booking belongs to that patient.
        /// </summary>
        public void CreatePayment(int bookingID, PersonalIdentification patientIdentification, double amount)
        {
            IBookingController bookingController = new BookingController(_connectionString);
            IPatientController patientController = new PatientController(_connectionString);
            Booking booking = bookingController.GetBookingByID(bookingID);
            Patient patient = patientController.GetPatient(patientIdentification);

            // When both the booking and the patient are missing, this check runs first, so the
            // caller sees "Booking not found".
            if (booking == null)
                throw new NotFoundException("Booking not found");
            if (patient == null)
                throw new NotFoundException("Patient not found");

            // Example: a booking whose PatientID is 12, paid with an identification that resolves
            // to patient 15, throws ConflictException. No PaymentController is ever created in
            // that case.
            if (booking.PatientID != patient.Id)
                throw new ConflictException("Patient doesn't match patient for booking");

            IPaymentController paymentController = new PaymentController(_connectionString);
            paymentController.CreatePayment(booking, amount);
        }

        /// <summary>
        /// One of three GetPatient overloads. This one looks the patient up by personal
        /// identification, the others by numeric ID or by a Patient object.
        /// </summary>
        public Patient GetPatient(PersonalIdentification personalNo)
        {
            IPatientController patientController = new PatientController(_connectionString);
            Patient patient = patientController.GetPatient(personalNo);
            return patient;
        }

        /// <summary>
        /// Returns a list because the controller may report several matches for one identification.
        /// </summary>
        public List<Patient> SearchPatients(PersonalIdentification patientSsn)
        {
            IPatientController patientController = new PatientController(_connectionString);
            List<Patient> patient = patientController.SearchPatients(patientSsn);
            return patient;
        }

        /// <summary>
        /// Returns the controller's nullable ID unchanged, without loading the full patient.
        /// </summary>
        public int? GetPatientId(PersonalIdentification personalNo)
        {
            IPatientController patientController = new PatientController(_connectionString);
            return patientController.GetPatientId(personalNo);
        }

        /// <summary>
        /// Looks the patient up by database ID through GetPatientByID.
        /// </summary>
        public Patient GetPatient(int patientID)
        {
            IPatientController patientController = new PatientController(_connectionString);
            return patientController.GetPatientByID(patientID);
        }

        /// <summary>
        /// Looks up the children linked to the given personal identification and returns them as an
        /// array.
        /// </summary>
        public Patient[] GetPatientChildren(PersonalIdentification personalNo)
        {
            IPatientController patientController = new PatientController(_connectionString);
            Patient[] children = patientController.GetPatientChildren(personalNo);
            return children;
        }

        /// <summary>
        /// Passes the whole Patient object to the controller's lookup, which decides which of its
        /// fields to match on.
        /// </summary>
        public Patient GetPatient(Patient patient)
        {
            IPatientController patientController = new PatientController(_connectionString);
            return patientController.GetPatient(patient);
        }

        /// <summary>
        /// activatePatient defaults to false. The clinic and clinician IDs are forwarded to the
        /// controller together with the patient.
        /// </summary>
        public Patient CreatePatient(int clinicID, int clinicianID, Patient patient, bool activatePatient = false)
        {
            IPatientController patientController = new PatientController(_connectionString);
            return patientController.CreatePatient(clinicID, clinicianID, patient, activatePatient);
        }

        /// <summary>
        /// The public name differs from the method it calls. The update goes through
        /// UpdatePatientRegistryCard on the controller.
        /// </summary>
        public void UpdatePatient(Patient patient)
        {
            IPatientController patientController = new PatientController(_connectionString);
            patientController.UpdatePatientRegistryCard(patient);
        }

        /// <summary>
        /// As a side effect, this stores the fetched ID in RallavikDatabaseID. Until this runs or a
        /// caller sets it, the property stays null.
        /// </summary>
        public Guid GetRallavikDatabaseID()
        {
            DatabaseController databaseController = new DatabaseController(_connectionString);
            // If the controller throws, the assignment below never runs and RallavikDatabaseID
            // keeps its earlier value.
            var opusDbid = databaseController.GetRallavikDatabaseID();
            RallavikDatabaseID = opusDbid;
            return opusDbid;
        }

        /// <summary>
        /// highestTS and syncTo are forwarded unchanged. The controller receives the same
        /// connection-string object through the ConnectionString property.
        /// </summary>
        public ClinicianSyncValueCollection GetClinicianSyncCollection(byte[] highestTS, DateTime syncTo) {
            IFreeBookingController freeBookingController = new FreeBookingController(this.ConnectionString);
            return freeBookingController.GetClinicianSyncValues(highestTS, syncTo);
        }

        /// <summary>
        /// Returns the newest health declaration the controller finds for the patient.
        /// </summary>
        public HealthDeclaration GetLatestHealthDeclaration(PersonalIdentification patient) {
            IHealthDeclarationController controller = new HealthDeclarationController(_connectionString);
            return controller.GetLatest(patient);
        }

        /// <summary>
        /// Stores the declaration against the given patient identification.
        /// </summary>
        public void RegisterHealthDeclaration(PersonalIdentification patient, HealthDeclaration declaration) {
            IHealthDeclarationController controller = new HealthDeclarationController(_connectionString);
            controller.Register(patient, declaration);
        }

        /// <summary>
        /// Unlike GetUnexportedForPatient, the subscription filter has no default here and must
        /// always be supplied.
        /// </summary>
        public IEnumerable<Invoice> GetAllForPatient(PersonalIdentification patientId, SubscriptionFilter subscriptionFilter) {
            InvoiceController invoiceController = new InvoiceController(_connectionString);
            return invoiceController.GetAllForPatient(patientId, subscriptionFilter);
        }

        /// <summary>
        /// When no filter is given, SubscriptionFilter.All is passed to the controller.
        /// </summary>
        public IEnumerable<Invoice> GetUnexportedForPatient(PersonalIdentification patientId, int clinicId, SubscriptionFilter subscriptionFilter= SubscriptionFilter.All) {
            InvoiceController invoiceController = new InvoiceController(_connectionString);
            return invoiceController.GetUnExportedForPatient(patientId, clinicId, subscriptionFilter);
        }

        /// <summary>
        /// UnpaidForAllPatientsV2 is the counterpart. It returns InvoiceBatchItem values and
        /// accepts a subscription filter.
        /// </summary>
        [Obsolete("The performance here is worse than for V2. Remove method once tests are complete")]

        public IEnumerable<Invoice> UnpaidForAllPatients() {
            InvoiceController invoiceController = new InvoiceController(_connectionString);
            return invoiceController.UnpaidForAllPatients();
        }

        /// <summary>
        /// The filter defaults to SubscriptionFilter.All when omitted.
        /// </summary>
        public IEnumerable<InvoiceBatchItem> UnpaidForAllPatientsV2(SubscriptionFilter subscriptionFilter = SubscriptionFilter.All)
        {
            InvoiceController invoiceController = new InvoiceController(_connectionString);
            return invoiceController.UnpaidForAllPatientsV2(subscriptionFilter);
        }

        /// <summary>
        /// All selection rules travel in exportListCriteria, which is passed to the controller as
        /// one object.
        /// </summary>
        public List<InvoiceOnlineReference> GetExportableInvoicesForClinic(InvoiceExportListCriteria exportListCriteria)
        {
            InvoiceController invoiceController = new InvoiceController(_connectionString);
            return invoiceController.GetExportableInvoicesForClinic(exportListCriteria);
        }

        /// <summary>
        /// All three optional filters default to null and are forwarded as null when not supplied.
        /// </summary>
        public IEnumerable<InvoiceV2> GetUnexportedInvoicesForClinic(int clinicId, DateTime? fromDate = null, DateTime? birthDate = null, string extraDigits = null) {
            var invoiceController = new InvoiceController(_connectionString);
            return invoiceController.GetUnexportedInvoicesForClinic(clinicId,fromDate,birthDate, extraDigits);
        }



        /// <summary>
        /// Passes the caller's exportType. ConfirmInvoiceExported calls the same controller method
        /// with exportType set to null.
        /// </summary>
        public void ConfirmInvoiceExport(int invoiceId,string exportType)
        {
            var invoiceController = new InvoiceController(_connectionString);
            invoiceController.SetInvoiceAsExported(invoiceId, exportType);
        }

        /// <summary>
        /// Marks arrival for the patient at the given clinic. Which booking is affected is decided
        /// inside BookingController.
        /// </summary>
        public void MarkPatientAsArrived(PersonalIdentification patientId, int clinicId)
        {
            IBookingController bookingController=new BookingController(_connectionString);
            bookingController.MarkPatientAsArrived(patientId, clinicId);
        }

        /// <summary>
        /// The whole selection is described by the criteria object, which is passed through as is.
        /// </summary>
        public JournalPrintout GetPatientJournalPrintout(JournalSearchCriteria criteria) {
            JournalPrintoutController journalController = new JournalPrintoutController((_connectionString));
            return journalController.GetPatientJournalPrintout(criteria);
        }

        /// <summary>
        /// Only finished cost estimates are requested. A null businessId is forwarded unchanged.
        /// </summary>
        public IEnumerable<CostEstimate> GetPatientCostEstimates(PersonalIdentification personalNumber, int? businessId) {
            CostEstimateController controller = new CostEstimateController(_connectionString);
            return controller.GetFinishedCostEstimates(personalNumber, businessId);
        }

        /// <summary>
        /// Returns the guardian found for the given identification.
        /// </summary>
        public Guardian GetGuardian(PersonalIdentification guardianIdentification)
        {
            IGuardianController guardianController=new GuardianController(_connectionString);
            Guardian guardian = guardianController.GetGuardian(guardianIdentification);
            return guardian;
        }

        /// <summary>
        /// Goes through PatientController, while GetGuardian and GetGuardianBookings use
        /// GuardianController.
        /// </summary>
        public IEnumerable<Patient> GetGuardianPatients(PersonalIdentification guardianSSN)
        {
            IPatientController patientController=new PatientController(_connectionString);
            return patientController.GetGuardianPatients(guardianSSN);
        }

        /// <summary>
        /// Returns the controller's boolean result to the caller unchanged.
        /// </summary>
        public bool SetGuardianAccess(PersonalIdentification guardianSSN, PersonalIdentification patientSSN, bool hasAccess)
        {
            IPatientController patientController=new PatientController(_connectionString);
            return patientController.SetGuardianAccess(guardianSSN, patientSSN, hasAccess);
        }

        /// <summary>
        /// Returns Drabevik bookings for the guardian, chosen by the given selection mode.
        /// </summary>
        public IEnumerable<BookingDrabevik> GetGuardianBookings(PersonalIdentification guardianSSN, BookingSelectionModeEnum SelectionMode)
        {
            IGuardianController guardianController = new GuardianController(_connectionString);
            return guardianController.GetGuardianBookings(guardianSSN, SelectionMode);
        }

        /// <summary>
        /// Returns the referrals that ReferralsController finds for the patient.
        /// </summary>
        public IEnumerable<Referral> GetReferrals(PersonalIdentification personalIdentification)
        {
            IReferralsController referralsController = new ReferralsController(_connectionString);
            return referralsController.GetReferralsForPatient(personalIdentification);
        }

        /// <summary>
        /// Returns the patient's prescriptions from PrescriptionController.
        /// </summary>
        public IEnumerable<Prescription> GetPrescriptions(PersonalIdentification personalNumber) {
            IPrescriptionController prescriptionController=new PrescriptionController(_connectionString);
            return prescriptionController.GetPatientPrescriptions(personalNumber);
        }

        /// <summary>
        /// Writes one free-text entry through JournalController and returns nothing.
        /// </summary>
        public void AddJournalFreeTextEntry(JournalFreeTextEntry entry)
        {
            var journalController = new JournalController(_connectionString);
            journalController.AddFreeTextEntry(entry);
        }

        /// <summary>
        /// Returns the controller's Invoice for the given ID.
        /// </summary>
        public Invoice GetInvoiceById(int id)
        {
            var invoicecontroller = new InvoiceController(_connectionString);
            return invoicecontroller.GetInvoiceById(id);
        }

        /// <summary>
        /// Same controller call as ConfirmInvoiceExport, with the named argument exportType set to
        /// null.
        /// </summary>
        public void ConfirmInvoiceExported(int invoiceId){
            var invoiceController = new InvoiceController(_connectionString);
            invoiceController.SetInvoiceAsExported(invoiceId,exportType:null);
        }
        /// <summary>
        /// Patient, company and Rallavik customer invoices are each read through a separate method
        /// on the same InvoiceController.
        /// </summary>
        public PatientInvoice GetSpecificPatientInvoice(int invoiceId)
        {
            var invoiceController = new InvoiceController(_connectionString);
            return invoiceController.GetSpecificPatientInvoice(invoiceId);
        }

        public CompanyInvoice GetSpecificCompanyInvoice(int invoiceId) {
            var invoiceController = new InvoiceController(_connectionString);
            return invoiceController.GetSpecificCompanyInvoice(invoiceId);
        }

        /// <summary>
        /// Works on the invoice ID alone. The payment amount is worked out inside
        /// PaymentController.
        /// </summary>
        public void MakeFinalPayment(int invoiceId)
        {
            var paymentsController = new PaymentController(_connectionString);
            paymentsController.MakeFinalPayment(invoiceId);
        }

        /// <summary>
        /// Returns full Invoice objects. GetUnexportedInvoicesFromDateV2 takes the same arguments
        /// but returns InvoiceBatchItem values.
        /// </summary>
        public IEnumerable<Invoice> GetUnexportedInvoicesFromDate(DateTime fromDate, SubscriptionFilter subscriptionFilter = SubscriptionFilter.All) {
            var invoiceController = new InvoiceController(_connectionString);
            return invoiceController.GetUnexportedInvoicesFromDate(fromDate, subscriptionFilter);
        }

        public IEnumerable<InvoiceBatchItem> GetUnexportedInvoicesFromDateV2 (DateTime fromDate, SubscriptionFilter subscriptionFilter = SubscriptionFilter.All) {
            var invoiceController = new InvoiceController(_connectionString);
            return invoiceController.GetUnexportedInvoicesFromDateV2(fromDate, subscriptionFilter);
        }

        /// <summary>
        /// Returns the SMS login options for the given identification.
        /// </summary>
        public SmsLoginOptions GetLoginOptions(PersonalIdentification identification) {
            var loginOptionsController = new LoginOptionsController(_connectionString);
            return loginOptionsController.GetSmsLoginOptions(identification);
        }

        /// <summary>
        /// Returns the current status of every tooth recorded for the patient.
        /// </summary>
        public IEnumerable<ToothStatus> GetTeethForPatient(PersonalIdentification identification) {
            var toothStatusController = new ToothStatusController(_connectionString);
            return toothStatusController.GetCurrentStatus(identification);
        }

        /// <summary>
        /// Returns the treatments recorded for one tooth, chosen by toothNumber.
        /// </summary>
        public ToothTreatments GetToothForPatient(PersonalIdentification identification, int toothNumber)
        {
            var toothStatusController = new ToothStatusController(_connectionString);
            return toothStatusController.GetTreatmentsForTooth(identification, toothNumber);
        }

        /// <summary>
        /// Registration, cancellation and data-access revocation all go through
        /// NTHFInsuranceController, while record listing goes through NTHFRecordController.
        /// </summary>
        public void RegisterNTHFInsurance(NTHFRegisterParameters parameters)
        {
            var nthfInsuranceController = new NTHFInsuranceController(_connectionString);
            nthfInsuranceController.RegisterInsurance(parameters);
        }

        public void CancelNTHFInsurance(NTHFCancelParameters parameters)
        {
            var nthfInsuranceController = new NTHFInsuranceController(_connectionString);
            nthfInsuranceController.CancelInsurance(parameters);
        }

        /// <summary>
        /// The listing is selected by the parameters object, which is passed through unchanged.
        /// </summary>
        public IEnumerable<NTHFRecordRow> GetInsuranceRecords(NTHFRecordListParameters parameters)
        {
            var nthfRecordController = new NTHFRecordController(_connectionString);
            return nthfRecordController.GetInsuranceRecords(parameters);
        }

        public List<ClinicAccountDTO> GetClinicAccounts()
        {
            var controller = new ClinicController(_connectionString);
            return controller.GetClinicAccounts();
        }

        /// <summary>
        /// Reads DatabaseVersion from the general settings. UseLegacyTimeSlotSync reads the version
        /// string from the barebone database instead.
        /// </summary>
        public Version GetRallavikDatabaseVersion() {
            SettingsController settingsController=new SettingsController(_connectionString);
           return settingsController.GetGeneralSettings().DatabaseVersion;
        }

        public void RegisterDataAccessRevoked(NTHFConsentRevocation revocation) {
            var nthfInsuranceController = new NTHFInsuranceController(_connectionString);
            nthfInsuranceController.RegisterDataAccessRevoked(revocation);
        }

        /// <summary>
        /// Certificate here is the ORM entity type set by the alias at the top of the file, not a
        /// model certificate.
        /// </summary>
        public Certificate GetSioCertificate() {
            CertificateService certificateService=new CertificateService(_connectionString);
            return certificateService.GetSioCertificate();
        }

        public List<Certificate> GetAllSioCertificates() {
            CertificateService certificateService = new CertificateService(_connectionString);
            return certificateService.GetAllSioCertificates();
        }

        /// <summary>
        /// Returns the number that ClinicService reports for the business.
        /// </summary>
        public string GetClinicSioNumber(int businessId) {
            ClinicService clinicService=new ClinicService(_connectionString);
            return clinicService.GetClinicNumber(businessId);
        }

        /// <summary>
        /// A null clinicId is forwarded as null and is interpreted by ClinicService.
        /// </summary>
        public IList<ClinicV2> GetDetailedClinics(int? clinicId = null)
        {
            ClinicService clinicService=  new ClinicService(_connectionString);
            return clinicService.GetDetailedClinics(clinicId);
        }

        /// <summary>
        /// Returns the creation time reported by DatabaseService.
        /// </summary>
        public DateTime GetDatabaseCreationDateTime()
        {
            DatabaseService databaseService=new DatabaseService(_connectionString);
            return databaseService.GetDatabaseCreationDateTime();
        }

        /// <summary>
        /// Returns null instead of parsing when the stored SSN is missing or blank.
        /// </summary>
        public PersonalIdentification GetBusinessResponsibleClinicianSSN(int businessId)
        {
            ClinicianService clinicianService=new ClinicianService(_connectionString);
            string SSN = clinicianService.GetBusinessResponsibleClinicianSSN(businessId);

            // A value of "   " lands here and returns null. Any non-blank value goes on to Parse,
            // and a malformed value surfaces whatever Parse does with it.
            if (string.IsNullOrWhiteSpace(SSN))
            {
                return null;
            }

            // The culture "sv-SE" tells Parse which identification format to expect.
            return PersonalIdentification.Parse(SSN, "sv-SE");
        }

        /// <summary>
        /// Reading, adding and updating Sio patients all go through
        /// SocialInsuranceOfficePatientService, one new instance per call.
        /// </summary>
        public SocialInsuranceOfficePatient GetSocialInsuranceOfficePatientById(int id) {
            SocialInsuranceOfficePatientService sioPatientService=new SocialInsuranceOfficePatientService(_connectionString);
            return sioPatientService.GetSioPatientById(id);
        }

        public void AddNewSocialInsuranceOfficePatient(SocialInsuranceOfficePatient newSioPatient) {
            SocialInsuranceOfficePatientService sioPatientService=new SocialInsuranceOfficePatientService(_connectionString);
            sioPatientService.AddNewSioPatient(newSioPatient);
        }

        public void UpdateSocialInsuranceOfficePatient(SocialInsuranceOfficePatient sioPatient) {
            SocialInsuranceOfficePatientService sioPatientService=new SocialInsuranceOfficePatientService(_connectionString);
            sioPatientService.UpdateSioPatient(sioPatient);
        }

        /// <summary>
        /// Returns revenue per patient for the given year.
        /// </summary>
        public IEnumerable<PatientRevenue> GetPatientRevenue(int year) {
            JournalController controller= new JournalController(_connectionString);
            return controller.GetPatientRevenue(year);
        }

        /// <summary>
        /// Returns active bookings within fromDate and toDate. No range check is made here.
        /// </summary>
        public IEnumerable<PatientBooking> GetPatientsActiveBookings(DateTime fromDate, DateTime toDate) {
            IBookingController controller=new BookingController(_connectionString);
            return controller.GetPatientsActiveBookings(fromDate, toDate);
        }

        public void GetBookingNotification(int id) {
            BookingNotificationService bookingNotificationService=new BookingNotificationService(_connectionString);
            bookingNotificationService.GetBookingNotificationById(id);
        }

        /// <summary>
        /// Returns every stored booking notification without filtering.
        /// </summary>
        public IEnumerable<BookingNotification> GetAllBookingNotifications() {
            BookingNotificationService bookingNotificationService=new BookingNotificationService(_connectionString);
            return bookingNotificationService.GetAllBookingNotifications();
        }

        /// <summary>
        /// When permission is missing, the method simply returns: nothing is stored and no
        /// exception is thrown. booking.TimeSlot must not be null, because its ClinicID is read
        /// first.
        /// </summary>
        public void AddBookingNotificationIfConsentGranted(Booking booking, BookingNotificationType changeType) {
            //check if flag is checked
            ClinicApiPermissionService clinicApiPermissionService =new ClinicApiPermissionService(_connectionString);
            // Permission is checked for the clinic of the booked time slot, and only for the
            // BookingsApi permission type.
            bool permissionGranted=clinicApiPermissionService.IsPermissionGranted(booking.TimeSlot.ClinicID,ClinicApiPermissionType.BookingsApi);

            if (!permissionGranted) return;

            //add notification
            BookingNotification newNotificaion = BookingNotification.CreateFromBooking(booking);
            // Set after CreateFromBooking, so the caller's changeType always replaces whatever
            // that factory assigned.
            newNotificaion.ChangeType = changeType;
            
            BookingNotificationService bookingNotificationService=new BookingNotificationService(_connectionString);
            bookingNotificationService.AddNewBookingNotification(newNotificaion);
        }

        /// <summary>
        /// Returns detailed clinics that hold the OptinApi permission.
        /// </summary>
        public IList<ClinicV2> GetOptinClinics() {
            ClinicService clinicService=new ClinicService(_connectionString);
            return clinicService.GetDetailedClinicsForPermission(ClinicApiPermissionType.OptinApi);
        }

        /// <summary>
        /// Builds a new Settlement, starting as NotProcessed, and stores it. The checksum is added
        /// before the record is passed to the service.
        /// </summary>
        public Settlement RegisterSettlement(string settlementFileContent, int businessId) {
            SettlementService settlementService=new SettlementService(_connectionString);
            // ReceivedOn is the current UTC time passed through Truncate with a one-second span.
            // The status text matches the NotProcessed status.
            var settlement = new Settlement() {
                BusinessId = businessId,
                Content = settlementFileContent, ReceivedOn = DateTime.UtcNow.Truncate(TimeSpan.FromSeconds(1)),
                Status = SettlementStatus.NotProcessed,
                StatusDescription = "Not processed",
            };
            // The checksum covers the UTF-8 bytes of the exact content, so any change, even to
            // whitespace or line endings, gives a different value.
            var settlementFileBytes = Encoding.UTF8.GetBytes(settlementFileContent);
            using (var hashProvider = new SHA512Managed()) {
                // SHA-512 always produces a 64-byte hash, whatever the length of the content.
                settlement.Checksum = hashProvider.ComputeHash(settlementFileBytes);
            }
            // Returns the Settlement that SettlementService gives back after registering it.
            return settlementService.RegisterSettlement(settlement);
        }

        /// <summary>
        /// Both the settlement ID and the businessId are forwarded, so the service can restrict the
        /// lookup to that business.
        /// </summary>
        public Settlement ViewSettlement(int id, int businessId) {
            SettlementService settlementService=new SettlementService(_connectionString);
            return settlementService.ViewSettlement(id, businessId);
        }

        /// <summary>
        /// Filtering is described entirely by the criteria object, which BookingListController uses
        /// to list the bookings.
        /// </summary>
        public IEnumerable<BookingSearchResult> GetBookingSearchResults(BookingSearchCriteria criteria) {
            var controller = new BookingListController(_connectionString);
            return controller.ListBookings(criteria);
        }

        /// <summary>
        /// Returns the Rallavik customer invoice for the given ID.
        /// </summary>
        public RallavikCustomerInvoice GetSpecificRallavikCustomerInvoice(int invoiceId) {
            var invoiceController = new InvoiceController(_connectionString);
            return invoiceController.GetSpecificRallavikCustomerInvoice(invoiceId);
        }

        /// <summary>
        /// Returns true when the Build part of the barebone database version is below
        /// LastSupportedFreeTimesSpDatabaseVersion.
        /// </summary>
        public bool UseLegacyTimeSlotSync() {
            var databaseController = new DatabaseController(_connectionString);
            RallavikDatabase barebone = databaseController.GetBarebone();
            //First we parse the OPUS version in order to see if it's SP is high enough for getting the new data.
            var opusDatabaseVersion = new System.Version(barebone.Version);
            return opusDatabaseVersion.Build < MinimumRallavikDatabaseVersion.LastSupportedFreeTimesSpDatabaseVersion;
        }
    }
}
