/*
 * Acts as a thin gateway to the clinic database: apart from the OpusDatabaseID property, each
 * method builds new business controllers from the stored connection string, forwards its arguments
 * and returns what the controller gives back, covering bookings, patients, guardians, invoices,
 * payments, health declarations, journals, teeth and insurance records. The connection string is
 * the one piece of state every call shares. OpusDatabaseID is the only other state, and among the
 * methods here only GetOpusDatabaseID writes it. A few methods add logic of their own.
 * GetOpusDatabase renames its result, GetClinicianTimeSlots checks the date range and loads the
 * complete database before asking for free slots, and CreatePayment checks booking and patient
 * before recording a payment. No controller outlives a call, so no method depends on another
 * having run first.
 */
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Proxies;
using Rallavik.Online.OnlineBooking.Backend.Business;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Journal;
using Rallavik.Online.OnlineBooking.Model.PayEx;
using Rallavik.Online.OnlineBooking.Model.ToothInsurance;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Net.Http;
using System.Net.Http.Headers;
using System.ServiceModel;
using ODR = Rallavik.Online.OnlineBooking.Model.Health.HealthDeclaration;
using Rallavik.Online.OnlineBooking.Model.DTO;

namespace Rallavik.Online.OnlineBooking.Backend.Admin
{
    public class OpusDatabaseService : IOpusDatabaseService
    {
        /// <summary>
        /// Every controller built in this class gets this value; it is readonly and set only in the
        /// constructor, so all calls on one instance target the same database.
        /// </summary>
        readonly ConnectionString _connectionString;
        public OpusDatabaseService(ConnectionString connectionString)
        {
            // A null connection string is rejected here, so no method of this class ever hands
            // null to a controller constructor.
            if (connectionString == null)
            {
                throw new ArgumentNullException("connectionString");
            }
            this._connectionString = connectionString;
        }

        /// <summary>
        /// Holds no value until GetOpusDatabaseID stores one or a caller sets it; no other method
        /// in this class reads or writes it.
        /// </summary>
        public Guid? OpusDatabaseID { get; set; }

        public OpusDatabase GetOpusDatabase()
        {
            DatabaseController database = new DatabaseController(_connectionString);
            // GetComplete may return null, and that null is returned to the caller as is.
            var opusDatabase = database.GetComplete();

            // The controller's name is replaced with the database name from the connection string;
            // a null result skips this, so nothing is dereferenced.
            if (opusDatabase != null)
                opusDatabase.Name = _connectionString.DatbaseName;

            return opusDatabase;
        }

        public IEnumerable<TimeSlot> GetClinicianTimeSlots(Clinician clinician, DateTime fromDate, DateTime toDate)
        {
            // Equal dates pass and only a start later than the end is rejected; for example, from
            // 5 May to 4 May throws before any database access.
            if (fromDate > toDate)
                throw new InvalidOperationException("OpusDatabaseService::GetClinicianTimeSlots: toDate must be greater than fromDate.");

            DatabaseController database = new DatabaseController(_connectionString);
            // The complete database object is loaded again on every call and passed to the
            // free-slot lookup along with the clinician and range, without the Name override that
            // GetOpusDatabase applies.
            OpusDatabase opusDatabase = database.GetComplete();

            FreeBookingController freeTimeSlotCtrl = new FreeBookingController(_connectionString);
            return freeTimeSlotCtrl.GetFreeTimeSlots(opusDatabase, clinician, fromDate, toDate);
        }

        /// <summary>Marks a set of time slots as exported to data base.</summary>
        public void MarkExported(Clinician clinician, DateTime from, DateTime to)
        {
            // The clinician and range are forwarded without the from/to ordering check that
            // GetClinicianTimeSlots applies.
            FreeBookingController freeTimeSlotCtrl = new FreeBookingController(_connectionString);
            freeTimeSlotCtrl.MarkExported(clinician, from, to);
        }

        /// <summary>Retrieves all certificates available in the system.</summary>
        public IEnumerable<PrivateCertificate> GetCertificates()
        {
            CertificateController certificateController = new CertificateController(_connectionString);
            return certificateController.GetCertificates();
        }

        /// <summary>
        /// Gets the license data.
        /// </summary>
        public byte[] GetLicenseData()
        {
            SettingsController settingsController = new SettingsController(_connectionString);
            // Reads the License bytes from the general settings record; GetOpusDatabaseVersion
            // reads DatabaseVersion from the same record through a new SettingsController.
            return settingsController.GetGeneralSettings().License;
        }

        /// <summary> Gets a patient's booking.</summary>
        /// <param name="selectionMode">Defines the subset to return.</param>
        /// <returns>Array of bookings.</returns>
        public Booking[] GetBookingByPatient(Patient patient, BookingSelectionModeEnum selectionMode)
        {
            BookingController bookingController = new BookingController(_connectionString);
            return bookingController.GetBookingByPatient(patient, selectionMode);
        }

        /// <summary>
        /// Takes a set of patients in one call and goes through the separate Drabevik booking
        /// controller, so it returns BookingDrabevik items rather than Booking.
        /// </summary>
        public IEnumerable<BookingDrabevik> GetDrabevikBookings(IEnumerable<Patient> patients, BookingSelectionModeEnum selectionMode)
        {
            BookingControllerDrabevik bookingController = new BookingControllerDrabevik(_connectionString);
            return bookingController.GetBookings(patients, selectionMode);
        }

        /// <summary>
        /// Retrieves bookings by ssn (NO)
        /// </summary>
        public Booking[] GetBookingByPatientNO(Patient patient, BookingSelectionModeEnum selectionMode)
        {
            var bookingController = new BookingController(_connectionString);
            return bookingController.GetBookingByPatientNO(patient, selectionMode);
        }

        /// <summary>
        /// Create a booking.
        /// </summary>
        /// <param name="secureLogin">Set to true if supersaas should login securely (patient must be logged in supersaas). Might cause problems if patient is not patient for booking.</param>
        /// <returns>Booking</returns>
        public Booking CreateBooking(TimeSlot timeSlot, Patient patient, bool secureLogin, string message)
        {
            BookingController bookingController = new BookingController(_connectionString);
            // Passes false as the last controller argument; CreateBookingNO is the same call with
            // true, and that flag is the only thing that separates the two paths here.
            return bookingController.CreateBooking(timeSlot, patient, secureLogin, message, false);
        }
        /// <summary>
        /// Create a booking for a NO patient.
        /// </summary>
        /// <param name="secureLogin">Set to true if supersaas should login securely (patient must be logged in supersaas). Might cause problems if patient is not patient for booking.</param>
        public Booking CreateBookingNO(TimeSlot timeSlot, Patient patient, bool secureLogin, string message)
        {
            BookingController bookingController = new BookingController(_connectionString);
            return bookingController.CreateBooking(timeSlot, patient, secureLogin, message, true);
        }

        /// <summary>Cancel a booking.</summary>
        public Booking CancelBooking(int bookingID, int patientID, PersonalIdentification rescheduledBy, bool registerInJournal = false, bool allowAllCancel = false)
        {
            BookingController bookingController = new BookingController(_connectionString);
            // The controller expects the flags before the identity, so rescheduledBy moves from
            // first after the ids to last; keep this mapping in step if either signature changes.
            return bookingController.CancelBooking(bookingID, patientID, registerInJournal, allowAllCancel, rescheduledBy);
        }

        /// <summary> Change a booking</summary>
        public Booking ModifyBooking(int bookingID, TimeSlot newTimeSlot, PersonalIdentification rescehduledBy, string message = "", bool registerInJournal = false, int hoursBeforeCurrentLimit = 0, bool allowAllReschedule = false)
        {
            BookingController bookingController = new BookingController(_connectionString);
            // Arguments keep their order; the defaults mean an empty message, no journal entry, a
            // zero-hour limit and no override unless the caller passes other values.
            return bookingController.ModifyBooking(bookingID, newTimeSlot, rescehduledBy, message, registerInJournal,
                hoursBeforeCurrentLimit, allowAllReschedule);
        }

        /// <summary>
        /// Records a payment of the given amount for a booking, but only after it confirms that
        /// both the booking and the patient exist and belong together.
        /// </summary>
        public void CreatePayment(int bookingID, PersonalIdentification patientIdentification, double amount)
        {
            BookingController bookingCtrl = new BookingController(_connectionString);
            PatientController patientCtrl = new PatientController(_connectionString);

            // Both lookups run before either result is checked, so a missing booking is reported
            // first even when the patient is also missing.
            Booking booking = bookingCtrl.GetBookingByID(bookingID);
            Patient patient = patientCtrl.GetPatient(patientIdentification);

            // The order of checks decides the error: a missing booking gives NotFoundException,
            // then a missing patient does, then ConflictException, for example when
            // booking.PatientID is 12 but the patient found has Id 15.
            if (booking == null)
                throw new NotFoundException("Booking not found");
            if (patient == null)
                throw new NotFoundException("Patient not found");
            if (booking.PatientID != patient.Id)
                throw new ConflictException("Patient doesn't match patient for booking");

            // The payment controller is created only after every check has passed, so a rejected
            // request records nothing through this method.
            PaymentController paymentCtrl = new PaymentController(_connectionString);
            paymentCtrl.CreatePayment(booking, amount);
        }

        /// <summary>
        /// Get a single patient
        /// </summary>
        public Patient GetPatient(PersonalIdentification personalNo)
        {
            // The GetPatient overloads differ only in the key handed to PatientController: a
            // personal identification, a numeric ID or a whole Patient object.
            OnlineBooking.Backend.Business.PatientController patientController
                = new OnlineBooking.Backend.Business.PatientController(_connectionString);

            return patientController.GetPatient(personalNo);
        }

        /// <summary>
        /// Get a single patient
        /// </summary>
        public Patient GetPatient(int patientID)
        {
            OnlineBooking.Backend.Business.PatientController patientController
                = new OnlineBooking.Backend.Business.PatientController(_connectionString);

            return patientController.GetPatientByID(patientID);
        }

        /// <summary>
        /// Get a patient children from guardians SSN
        /// </summary>
        public Patient[] GetPatientChildren(PersonalIdentification personalNo)
        {
            OnlineBooking.Backend.Business.PatientController patientController
                = new OnlineBooking.Backend.Business.PatientController(_connectionString);

            return patientController.GetPatientChildren(personalNo);
        }

        public Patient GetPatient(Patient patient)
        {
            OnlineBooking.Backend.Business.PatientController patientController
                = new OnlineBooking.Backend.Business.PatientController(_connectionString);

            // Hands the whole Patient object to the controller rather than a single key.
            return patientController.GetPatient(patient);
        }

        /// <summary>
        /// Add a new patient
        /// </summary>
        public Patient CreatePatient(int clinicID, int clinicianID, Patient patient)
        {
            OnlineBooking.Backend.Business.PatientController patientController
                = new OnlineBooking.Backend.Business.PatientController(_connectionString);

            // Calls the controller's add-or-update routine with false as its final flag and
            // returns the Patient it produces.
            return patientController.AddOrUpdatePatientData(clinicID, clinicianID, patient, false);
        }

        public Guid GetOpusDatabaseID()
        {
            var dbCtrl = new DatabaseController(_connectionString);
            // Queries the ID on every call rather than reading the cached property first.
            var dbID = dbCtrl.GetOpusDatabaseID();

            // Stores the fetched ID so that later readers of OpusDatabaseID see it without another
            // query; each call overwrites the earlier value.
            OpusDatabaseID = dbID;

            return dbID;
        }

        public ClinicianSyncValueCollection GetClinicianSyncCollection(byte[] highestTS)
        {
            var freeBookingCtrl = new FreeBookingController(_connectionString);
            // The highestTS byte array is passed unchanged to the free-booking controller, which
            // returns the clinician sync collection for it.
            return freeBookingCtrl.GetClinicianSyncValues(highestTS);
        }

        /// <summary>
        /// Retrieves the latest health declaration available
        /// </summary>
        /// <param name="patient">The patient the declaration is retrieved for</param>
        /// <returns>The latest health declaration</returns>
        public ODR GetLatestHealthDeclaration(PersonalIdentification patient)
        {
            // ODR is the alias from the using list for the health declaration model; it is both
            // the return type here and the parameter type of RegisterHealthDeclaration.
            var healthDecCtrl = new HealthDeclarationController(_connectionString);
            return healthDecCtrl.GetLatest(patient);
        }

        /// <summary>
        /// Registers a new health declaration
        /// </summary>
        /// <param name="patient">The patient the declaration is to be registered for</param>
        /// <param name="declaration">The health declaration</param>
        public void RegisterHealthDeclaration(PersonalIdentification patient, ODR declaration)
        {
            var healthDecCtrl = new HealthDeclarationController(_connectionString);
            healthDecCtrl.Register(patient, declaration);
        }

        /// <summary>
        /// Returns invoices for the patient with no clinic or export filter, unlike
        /// GetUnexportedForPatient, which also takes a clinic id.
        /// </summary>
        public IEnumerable<OnlineBooking.Model.Invoices.Invoice> GetAllForPatient(PersonalIdentification patientId)
        {
            InvoiceController invoiceController = new InvoiceController(_connectionString);
            return invoiceController.GetAllForPatient(patientId);
        }

        /// <summary>
        /// Retrieves all unexported invoices for a patient at a specific clinic
        /// </summary>
        public IEnumerable<OnlineBooking.Model.Invoices.Invoice> GetUnexportedForPatient(PersonalIdentification patientId, int clinicId)
        {
            var invoiceController = new InvoiceController(_connectionString);
            return invoiceController.GetUnExportedForPatient(patientId, clinicId);
        }

        /// <summary>
        /// Retrieves all unpaid invoices for all patients
        /// </summary>
        public IEnumerable<OnlineBooking.Model.Invoices.Invoice> UnpaidForAllPatients()
        {
            InvoiceController invoiceController = new InvoiceController(_connectionString);
            return invoiceController.UnpaidForAllPatients();
        }

        /// <summary>
        /// Marks a sent invoice as exported
        /// </summary>
        public void ConfirmInvoiceExport(int invoiceId)
        {
            InvoiceController invoiceController = new InvoiceController(_connectionString);
            // Same controller call as ConfirmInvoiceExported, so either method marks an invoice as
            // exported in the same way.
            invoiceController.SetInvoiceAsExported(invoiceId);
        }

        /// <summary>
        /// Marks all active bookings for a patient at a clinic as arrived.
        /// </summary>
        public void MarkPatientAsArrived(PersonalIdentification patientId, int clinicId)
        {
            BookingController bookingController = new BookingController(_connectionString);
            bookingController.MarkPatientAsArrived(patientId, clinicId);
        }

        public JournalPrintout GetPatientJournalPrintout(JournalSearchCriteria criteria)
        {
            JournalPrintoutController controller = new JournalPrintoutController(_connectionString);
            // The search criteria pass to the journal printout controller unchanged.
            return controller.GetPatientJournalPrintout(criteria);
        }


        public IEnumerable<CostEstimate> GetPatientCostEstimates(PersonalIdentification personalNumber, int? businessId)
        {
            CostEstimateController controller = new CostEstimateController(_connectionString);
            // businessId may be null and is forwarded as is; the controller method called asks for
            // finished cost estimates only.
            return controller.GetFinishedCostEstimates(personalNumber, businessId);
        }

        /// <summary>
        /// Retrieves a guardian based on SSN
        /// </summary>
        public Guardian GetGuardian(PersonalIdentification guardianIdentification)
        {
            GuardianController controller = new GuardianController(_connectionString);
            return controller.GetGuardian(guardianIdentification);
        }

        /// <summary>
        /// Gets a guardians underage patients from the clinic system
        /// </summary>
        public IEnumerable<Patient> GetGuardianPatients(PersonalIdentification guardianSSN)
        {
            OnlineBooking.Backend.Business.PatientController patientController = new OnlineBooking.Backend.Business.PatientController(_connectionString);
            return patientController.GetGuardianPatients(guardianSSN);
        }

        /// <summary>
        /// Toggles the access for a guardian to a minor
        /// </summary>
        public bool SetGuardianAccess(PersonalIdentification guardianSSN, PersonalIdentification patientSSN, bool hasAccess)
        {
            OnlineBooking.Backend.Business.PatientController patientController = new OnlineBooking.Backend.Business.PatientController(_connectionString);
            // Returns the controller's bool result for the access change unchanged.
            return patientController.SetGuardianAccess(guardianSSN, patientSSN, hasAccess);
        }
        /// <summary>
        /// Gets all the guardians underage patients bookings
        /// </summary>
        public IEnumerable<BookingDrabevik> GetGuardianBookings(PersonalIdentification guardianSSN, BookingSelectionModeEnum SelectionMode)
        {
            // Guardian bookings come from GuardianController, while the guardian's patient list
            // and access flag go through PatientController.
            GuardianController trustController = new GuardianController(_connectionString);
            return trustController.GetGuardianBookings(guardianSSN, SelectionMode);
        }

        /// <summary>
        /// Retrieves all active referrals for a patient
        /// </summary>
        public IEnumerable<Model.Referral> GetReferrals(PersonalIdentification personalIdentification)
        {
            var referrals = new ReferralsController(_connectionString);
            return referrals.GetReferralsForPatient(personalIdentification);
        }

        /// <summary>
        /// Retrieves all active prescriptions for a patient
        /// </summary>
        public IEnumerable<Model.Prescription.Prescription> GetPrescriptions(PersonalIdentification personalNumber)
        {
            var prescriptions = new PrescriptionController(_connectionString);
            return prescriptions.GetPatientPrescriptions(personalNumber);
        }

        /// <summary>
        /// Adds a freetext entry to the journal
        /// </summary>
        public void AddJournalFreeTextEntry(JournalFreeTextEntry entry)
        {
            var journalCtrl = new JournalController(_connectionString);
            journalCtrl.AddFreeTextEntry(entry);
        }

        public Model.Invoices.Invoice GetInvoiceById(int id)
        {
            var controller = new InvoiceController(_connectionString);
            return controller.GetInvoiceById(id);
        }

        public void ConfirmInvoiceExported(int invoiceId)
        {
            var controller = new InvoiceController(_connectionString);
            // Identical in effect to ConfirmInvoiceExport: both call SetInvoiceAsExported with the
            // given id.
            controller.SetInvoiceAsExported(invoiceId);
        }

        /// <summary>
        /// Create a payment for a remaining amount on an invoice
        /// </summary>
        public void MakeFinalPayment(int invoiceId)
        {
            var controller = new PaymentController(_connectionString);
            // Takes only the invoice id and no amount, unlike CreatePayment, which receives the
            // amount and checks the booking's owner first.
            controller.MakeFinalPayment(invoiceId);
        }

        public IEnumerable<Model.Invoices.Invoice> GetUnexportedInvoicesFromDate(DateTime fromDate)
        {
            var controller = new InvoiceController(_connectionString);
            // fromDate is forwarded without any range check in this method.
            return controller.GetUnexportedInvoicesFromDate(fromDate);
        }

        public SmsLoginOptions GetLoginOptions(PersonalIdentification identification)
        {
            var controller = new LoginOptionsController(_connectionString);
            return controller.GetSmsLoginOptions(identification);
        }

        public IEnumerable<OnlineBooking.Model.Mouth.ToothStatus> GetTeethForPatient(PersonalIdentification identification)
        {
            ToothStatusController controller = new ToothStatusController(_connectionString);
            // Whole-mouth status and per-tooth treatment history share ToothStatusController;
            // toothNumber is forwarded without a range check here.
            return controller.GetCurrentStatus(identification);
        }

        public OnlineBooking.Model.Mouth.ToothTreatments GetToothForPatient(PersonalIdentification identification, int toothNumber)
        {
            ToothStatusController controller = new ToothStatusController(_connectionString);
            return controller.GetTreatmentsForTooth(identification, toothNumber);
        }

        public PayExSms GetPayExSms(int invoiceId)
        {
            PayExSmsController controller = new PayExSmsController(_connectionString);
            return controller.GetPayExSms(invoiceId);
        }

        public void SetSmsClick(int invoiceId)
        {
            PayExSmsController controller = new PayExSmsController(_connectionString);
            // Both PayEx SMS methods key on the invoice id; this one returns nothing, so its only
            // effect is the controller's update.
            controller.SetSmsClick(invoiceId);
        }

        public void RegisterNTHFInsurance(NTHFRegisterParameters parameters)
        {
            NTHFInsuranceController controller = new NTHFInsuranceController(_connectionString);
            // Insurance registration and cancellation each take a single parameter object and
            // share NTHFInsuranceController, while record listing uses NTHFRecordController.
            controller.RegisterInsurance(parameters);
        }

        public void CancelNTHFInsurance(NTHFCancelParameters parameters)
        {
            NTHFInsuranceController controller = new NTHFInsuranceController(_connectionString);
            controller.CancelInsurance(parameters);
        }

        public IEnumerable<NTHFRecordRow> GetInsuranceRecords(NTHFRecordListParameters parameters)
        {
            NTHFRecordController controller = new NTHFRecordController(_connectionString);
            return controller.GetInsuranceRecords(parameters);
        }

        public List<Model.DTO.ClinicAccountDTO> GetClinicAccounts()
        {
            ClinicController controller = new ClinicController(_connectionString);
            // Returns the clinic accounts as a concrete List rather than an IEnumerable like most
            // other list methods here.
            return controller.GetClinicAccounts();
        }

        public Version GetOpusDatabaseVersion()
        {
            SettingsController settingsController = new SettingsController(_connectionString);
            // The general settings are read again on every call; nothing is cached between this
            // method and GetLicenseData.
            return settingsController.GetGeneralSettings().DatabaseVersion;
        }
    }
}
