/*
 * Internal contract for invoice lookups and export bookkeeping. It lists invoices for a patient or
 * a clinic, mostly narrowed by a subscription filter, and marks single invoices as exported with
 * an export type. Lookups by id return either a general Invoice or a patient, company or customer
 * invoice.
 */
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Invoices;
using System;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Business {
    internal interface IInvoiceController {
        IEnumerable<Invoice> GetAllForPatient(PersonalIdentification patientId, SubscriptionFilter subscriptionFilter);
        IEnumerable<Invoice> GetUnExportedForPatient(PersonalIdentification patientId, int clinicId, SubscriptionFilter subscriptionFilter);
        [Obsolete("The performance here is worse than for V2. Remove method once tests are complete")]
        IEnumerable<Invoice> UnpaidForAllPatients();
        /// <summary>
        /// Returns batch items rather than full invoices and takes a subscription filter, unlike
        /// the obsolete UnpaidForAllPatients above.
        /// </summary>
        IEnumerable<InvoiceBatchItem> UnpaidForAllPatientsV2(SubscriptionFilter subscriptionFilter);
        List<InvoiceOnlineReference> GetExportableInvoicesForClinic(InvoiceExportListCriteria exportListCriteria);
        /// <summary>
        /// Both the from date and the birth date are nullable.
        /// </summary>
        List<InvoiceV2> GetUnexportedInvoicesForClinic(int clinicId, DateTime? fromDate, DateTime? birthDate, string extraDigits);
        void SetInvoiceAsExported(int invoiceId, string exportType);

        Invoice GetInvoiceById(int invoiceId);
        PatientInvoice GetSpecificPatientInvoice(int invoiceId);
        CompanyInvoice GetSpecificCompanyInvoice(int invoiceId);
        RallavikCustomerInvoice GetSpecificRallavikCustomerInvoice(int invoiceId);
    }
}
