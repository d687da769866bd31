/*
 * Declares the backend operations run against one Opus database. They cover clinician sync data
 * and time slots; creating, cancelling and moving bookings; patient and guardian lookups; health
 * declarations; invoices and payments; journal, prescription and tooth data; login options; PayEx
 * SMS records; and NTHF insurance. The settable nullable OpusDatabaseID is the only property, and
 * every other member is a method. Several calls come in pairs with matching signatures, such as
 * GetBookingByPatient with GetBookingByPatientNO and CreateBooking with CreateBookingNO.
 */
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Azure.Model.Exceptions;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Health;
using Rallavik.Online.OnlineBooking.Model.Invoices;
using Rallavik.Online.OnlineBooking.Model.Journal;
using System;
using System.Collections.Generic;
using System.ServiceModel;
using Rallavik.Online.OnlineBooking.Model.Mouth;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model.DTO;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.OnlineBooking.Model.Prescription;
using Rallavik.Online.OnlineBooking.Model.PayEx;
using Rallavik.Online.OnlineBooking.Model.ToothInsurance;

namespace Rallavik.Online.OnlineBooking.Backend.Admin
{
    public interface IOpusDatabaseService
    {
        Guid? OpusDatabaseID { get; set; }

        OpusDatabase GetOpusDatabase();

        ClinicianSyncValueCollection GetClinicianSyncCollection(byte[] highestTS);

        IEnumerable<TimeSlot> GetClinicianTimeSlots(Clinician clinician, 
            DateTime from, DateTime to);

        /// <summary>
        /// Takes the same clinician and from/to range as GetClinicianTimeSlots, so a caller can
        /// mark exactly the window it has just read.
        /// </summary>
        void MarkExported(Clinician clinician, DateTime from, DateTime to);

        IEnumerable<PrivateCertificate> GetCertificates();

        byte[] GetLicenseData();

        /// <summary>
        /// Default values on interface members are bound at compile time from the static type, so
        /// Undefined applies only to calls made through IOpusDatabaseService. Calls made through an
        /// implementing class use that class's own defaults, if it has any.
        /// </summary>
        Booking[] GetBookingByPatient(Patient patient, BookingSelectionModeEnum selectionMode = BookingSelectionModeEnum.Undefined);

        Booking[] GetBookingByPatientNO(Patient patient, BookingSelectionModeEnum selectionMode = BookingSelectionModeEnum.Undefined);

        /// <summary>
        /// When message is omitted it is an empty string rather than null.
        /// </summary>
        Booking CreateBooking(TimeSlot timeSlot, Patient patient, bool secureLogin, string message = "");

        Booking CreateBookingNO(TimeSlot timeSlot, Patient patient, bool secureLogin, string message = "");

        /// <summary>
        /// The booking and the patient are both passed as ids. Both boolean switches default to
        /// false, so a caller has to opt in to journal registration and to allowAllCancel.
        /// </summary>
        Booking CancelBooking(int bookingID, int patientID, PersonalIdentification rescheduledBy, bool registerInJournal = false, bool allowAllCancel = false);

        /// <summary>
        /// hoursBeforeCurrentLimit defaults to 0 and allowAllReschedule to false. As with
        /// CancelBooking, journal registration is off unless requested.
        /// </summary>
        Booking ModifyBooking(int bookingID, TimeSlot newTimeSlot, PersonalIdentification rescheduledBy, string message = "", bool registerInJournal = false, int hoursBeforeCurrentLimit = 0, bool allowAllReschedule = false);

        void CreatePayment(int bookingID, PersonalIdentification patient, double amount);

        IEnumerable<BookingDrabevik> GetDrabevikBookings(IEnumerable<Patient> patients, BookingSelectionModeEnum selectionMode = BookingSelectionModeEnum.Undefined);

        /// <summary>
        /// Three overloads look up a patient by personal identification, by int id or from an
        /// existing Patient, and the compiler chooses one by argument type.
        /// </summary>
        Patient GetPatient(PersonalIdentification personalNo);

        Patient GetPatient(int patentID);

        Patient GetPatient(Patient patient);

        Patient[] GetPatientChildren(PersonalIdentification personalNo);

        Patient CreatePatient(int clinicID, int clinicianID, Patient patient);

        HealthDeclaration GetLatestHealthDeclaration(PersonalIdentification patient);

        void RegisterHealthDeclaration(PersonalIdentification patient, HealthDeclaration declaration);

        IEnumerable<Invoice> GetAllForPatient(PersonalIdentification patientId);

        IEnumerable<Invoice> GetUnexportedForPatient(PersonalIdentification patientId, int clinicId);

        IEnumerable<Invoice> UnpaidForAllPatients();

        /// <summary>
        /// Takes only an invoice id, and ConfirmInvoiceExported further down has the same signature
        /// under a different name.
        /// </summary>
        void ConfirmInvoiceExport(int invoiceId);

        Invoice GetInvoiceById(int invoiceId);

        void MarkPatientAsArrived(PersonalIdentification patientId, int clinicId);

        JournalPrintout GetPatientJournalPrintout(JournalSearchCriteria criteria);

        IEnumerable<CostEstimate> GetPatientCostEstimates(PersonalIdentification personalNumber, int? businessId = null);

        IEnumerable<Referral> GetReferrals(PersonalIdentification personalIdentification);

        IEnumerable<Prescription> GetPrescriptions(PersonalIdentification personalNumber);

        Guardian GetGuardian(PersonalIdentification guardianIdentification);

        /// <summary>
        /// Reports its outcome as a bool, whereas RegisterHealthDeclaration and
        /// AddJournalFreeTextEntry return void.
        /// </summary>
        bool SetGuardianAccess(PersonalIdentification guardianSSN, PersonalIdentification patientSSN, bool hasAccess);

        IEnumerable<BookingDrabevik> GetGuardianBookings(PersonalIdentification guardianSSN, BookingSelectionModeEnum selectionMode = BookingSelectionModeEnum.Undefined);

        IEnumerable<Patient> GetGuardianPatients(PersonalIdentification guardianIdentification);

        void AddJournalFreeTextEntry(JournalFreeTextEntry entry);

        IEnumerable<ToothStatus> GetTeethForPatient(PersonalIdentification identification);

        ToothTreatments GetToothForPatient(PersonalIdentification identification, int toothNumber);

        SmsLoginOptions GetLoginOptions(PersonalIdentification identification);

        void MakeFinalPayment(int invoiceId);
        void ConfirmInvoiceExported(int invoiceId);
        IEnumerable<Invoice> GetUnexportedInvoicesFromDate(DateTime fromDate);
        /// <summary>
        /// The same two calls appear on IPayExSmsController and, as SetSmsClicked, on
        /// IPayExSmsRepository, all keyed by invoice id.
        /// </summary>
        PayExSms GetPayExSms(int invoiceId);
        void SetSmsClick(int invoiceId);
        void RegisterNTHFInsurance(NTHFRegisterParameters parameters);
        void CancelNTHFInsurance(NTHFCancelParameters parameters);
        IEnumerable<NTHFRecordRow> GetInsuranceRecords(NTHFRecordListParameters parameters);
        /// <summary>
        /// Returns a concrete List rather than an IEnumerable, so callers can index and count it
        /// directly.
        /// </summary>
        List<ClinicAccountDTO> GetClinicAccounts();
        /// <summary>
        /// Returns a System.Version, so database versions compare component by component.
        /// </summary>
        Version GetOpusDatabaseVersion();
    }
}
