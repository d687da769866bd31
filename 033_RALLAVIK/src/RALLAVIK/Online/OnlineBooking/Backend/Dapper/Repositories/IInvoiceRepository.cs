/*
 * Data-access contract for int-keyed invoices: lookups by patient, clinic or date, status and
 * payment updates, export confirmation, and reading one invoice as a patient, company or customer
 * invoice. Several queries exist twice: an older form that returns Invoice and a V2 form that
 * returns InvoiceBatchItem.
 */
using Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Invoices;
using System;
using System.Collections.Generic;
using System.Data.Common;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface IInvoiceRepository : IRepository<Invoice, int>
    {
        IEnumerable<Invoice> GetAllForPatient(int patientId, SubscriptionFilter subscriptionFilter);
        IEnumerable<Invoice> GetUnpaidForPatient(int patientId, SubscriptionFilter subscriptionFilter);
        /// <summary>
        /// The three GetNotExported overloads select by patient and clinic, by a start date, or by
        /// clinic alone. Only the first two take a SubscriptionFilter.
        /// </summary>
        IEnumerable<Invoice> GetNotExported(int patientId, int businessId, SubscriptionFilter subscriptionFilter);

        /// <summary>
        /// Returns all invoices which have PaymentDate or InserTime greater or equal to the fromDate which hasn't been exported yet
        /// </summary>
        /// <param name="fromDate">invoice table's minimum modified date</param>
        /// <param name="subscriptionFilter">subscription filter</param>
        IEnumerable<Invoice> GetNotExported(DateTime fromDate, SubscriptionFilter subscriptionFilter);

        /// <summary>
        /// The V2 date query returns InvoiceBatchItem rows and uses SubscriptionFilter.All when no
        /// filter is passed.
        /// </summary>
        IEnumerable<InvoiceBatchItem> GetNotExportedV2(DateTime fromDate, SubscriptionFilter subscriptionFilter = SubscriptionFilter.All);

        IEnumerable<Invoice> GetForPatient(int patientId, InvoiceStatus status);

        /// <summary>
        /// Gets all unpaid invoices for all patients
        /// </summary>
        IEnumerable<Invoice> UnpaidForAllPatients();
        /// <summary>
        /// Has the same SubscriptionFilter.All default as GetNotExportedV2, while
        /// UnpaidForAllPatients takes no filter.
        /// </summary>
        IEnumerable<InvoiceBatchItem> UnpaidForAllPatientsV2(SubscriptionFilter subscriptionFilter = SubscriptionFilter.All);

        int UpdateInvoiceStatus(int invoiceId, InvoiceStatus newStatus);
        void ConfirmInvoicePayment(int invoiceId);
        int ConfirmInvoiceExported(int invoiceId);

        IEnumerable<Invoice> GetNotExported(int businessId);

        Invoice FindTreatmentInvoiceById(int id);
        /// <summary>
        /// Returns a List, and the caller must supply the clinic export settings and whether the
        /// database is internal.
        /// </summary>
        List<InvoiceOnlineReference> GetExportableInvoicesForClinic(InvoiceExportListCriteria criteria, IEnumerable<ClinicSetting> invoiceExportSettings, bool isInternalDatabase);
        /// <summary>
        /// fromDate and birthDate are nullable, so either may be left unset.
        /// </summary>
        List<InvoiceV2> GetUnexportedInvoicesForClinic(int clinicId, DateTime? fromDate, DateTime? birthDate, string extraDigits);

        /// <summary>
        /// All three take the same int invoice id and each returns a different invoice type.
        /// </summary>
        PatientInvoice GetPatientInvoice(int invoiceId);
        CompanyInvoice GetCompanyInvoice(int invoiceId);
        RallavikCustomerInvoice GetRallavikCustomerInvoice(int invoiceId);
    }
}
