/*
 * Reads and updates invoices in the Betaling table through Dapper. Every read goes through Select,
 * which puts one shared column list in front of the caller's WHERE fragment and sorts by invoice
 * date. That column list also drops deleted rows. Reads that honour a SubscriptionFilter select
 * InvoiceRow, which carries the extra flags, and pass the rows through Filter in memory. Some of
 * them then turn the rows into batch items or online references. Status and payment changes are
 * single UPDATE statements on one invoice id.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Invoices;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    /// <summary>
    /// Invoices of the clinic database, table Betaling as the desktop program keeps it: ID, No
    /// (number), PID (customer), RID (the clinic's BusinessLicenseID), BID (the employee's
    /// EmployeeLicenseID), Dato, Forfall (due date), OCR, Bel (amount), RestBel (remaining),
    /// PurreStatus (reminder stage, the InvoiceStatus), Betalt, Type, Slettet. An invoice is exported
    /// when ExportedInvoices holds it; it belongs to a subscription when the customer has a
    /// subscription (Abonnement) at the clinic.
    /// </summary>
    public class InvoiceRepository : RepositoryBase<Invoice, int>, IInvoiceRepository
    {
        /// <summary>
        /// Fragments appended here must start with AND, because the text ends inside the WHERE
        /// clause that drops deleted rows. The LEFT JOINs give BusinessId and EmployeeId 0 when no
        /// clinic or employee matches, and DueDate falls back to Dato. Bel 1000 with RestBel 250
        /// gives PaidAmount 750, RemainingAmount 250 and FullyPaid false. PersonalNumber is the
        /// birth date as yyyymmdd plus PersonalNo: 5 March 1980 and 12345 give 1980030512345.
        /// </summary>
        private const string SelectColumns = @"
SELECT B.ID AS Id, ISNULL(B.No, 0) AS Number, B.PID AS CustomerId, ISNULL(ba.ActorID, 0) AS BusinessId,
       ISNULL(ea.ActorID, 0) AS EmployeeId, B.OCR AS OcrNumber, B.Dato AS InvoiceDate, ISNULL(B.Forfall, B.Dato) AS DueDate,
       ISNULL(B.PurreStatus, 0) AS Status, ISNULL(B.Bel, 0) - ISNULL(B.RestBel, 0) AS PaidAmount, ISNULL(B.RestBel, 0) AS RemainingAmount,
       CAST(CASE WHEN ISNULL(B.RestBel, 0) = 0 THEN 1 ELSE 0 END AS bit) AS FullyPaid, app.DatabaseId,
       CONVERT(varchar(8), ma.BirthDate, 112) + ISNULL(ma.PersonalNo, '') AS PersonalNumber, ISNULL(B.Type, 0) AS Type,
       ma.OrgNo AS OrganizationNumber, ma.CompanyName AS OrganizationName, ma.Work AS OrganizationPhoneNumber,
       ISNULL(B.Bel, 0) AS OriginalAmount, bma.AccountNumber AS AccountNumber,
       CAST(CASE WHEN EXISTS (SELECT 1 FROM Abonnement abo WHERE abo.PID = B.PID AND abo.RID = B.RID) THEN 1 ELSE 0 END AS bit) AS HasSubscription,
       CAST(CASE WHEN EXISTS (SELECT 1 FROM PatientActor pa WHERE pa.ActorID = B.PID) THEN 1 ELSE 0 END AS bit) AS IsPatient
  FROM Betaling B
  LEFT JOIN BusinessActor ba ON ba.BusinessLicenseID = B.RID
  LEFT JOIN MainActor bma ON bma.ActorID = ba.ActorID
  LEFT JOIN EmployeeActor ea ON ea.EmployeeLicenseID = B.BID
  LEFT JOIN MainActor ma ON ma.ActorID = B.PID
  JOIN Application app ON 1=1
 WHERE ISNULL(B.Slettet, 0) = 0";

        /// <summary>
        /// Any remainder other than zero counts as unpaid, a negative one included; a null
        /// remainder counts as zero.
        /// </summary>
        private const string Unpaid = " AND ISNULL(B.RestBel, 0) <> 0";
        /// <summary>
        /// An invoice counts as exported only when ExportedInvoices holds a row for it, whatever
        /// its PurreStatus.
        /// </summary>
        private const string NotExported = " AND NOT EXISTS (SELECT 1 FROM ExportedInvoices ei WHERE ei.Betaling_ID = B.ID)";

        public InvoiceRepository(IDbContext context) : base(context)
        {
        }

        /// <summary>
        /// Null when the id does not exist or the invoice is deleted.
        /// </summary>
        public override Invoice FindById(int id) => Select<Invoice>(" AND B.ID = @id", new { id }).FirstOrDefault();

        public Invoice FindTreatmentInvoiceById(int id) => FindById(id);

        /// <summary>
        /// Reads InvoiceRow so Filter can see HasSubscription; the rows are returned typed as
        /// Invoice.
        /// </summary>
        public IEnumerable<Invoice> GetAllForPatient(int patientId, SubscriptionFilter subscriptionFilter) =>
            Filter(Select<InvoiceRow>(" AND B.PID = @patientId", new { patientId }), subscriptionFilter);

        public IEnumerable<Invoice> GetUnpaidForPatient(int patientId, SubscriptionFilter subscriptionFilter) =>
            Filter(Select<InvoiceRow>(" AND B.PID = @patientId" + Unpaid, new { patientId }), subscriptionFilter);

        /// <summary>
        /// ba.ActorID is compared directly, so invoices with no linked clinic never match.
        /// </summary>
        public IEnumerable<Invoice> GetNotExported(int patientId, int businessId, SubscriptionFilter subscriptionFilter) =>
            Filter(Select<InvoiceRow>(" AND B.PID = @patientId AND ba.ActorID = @businessId" + NotExported, new { patientId, businessId }), subscriptionFilter);

        public IEnumerable<Invoice> GetNotExported(DateTime fromDate, SubscriptionFilter subscriptionFilter) =>
            Filter(Select<InvoiceRow>(" AND B.Dato >= @fromDate" + NotExported, new { fromDate }), subscriptionFilter);

        public IEnumerable<InvoiceBatchItem> GetNotExportedV2(DateTime fromDate, SubscriptionFilter subscriptionFilter = SubscriptionFilter.All) =>
            Filter(Select<InvoiceRow>(" AND B.Dato >= @fromDate" + NotExported, new { fromDate }), subscriptionFilter).Select(ToBatchItem).ToList();

        /// <summary>
        /// Compares the status as an int, with a null PurreStatus read as 0; there is no
        /// subscription filtering here.
        /// </summary>
        public IEnumerable<Invoice> GetForPatient(int patientId, InvoiceStatus status) =>
            Select<Invoice>(" AND B.PID = @patientId AND ISNULL(B.PurreStatus, 0) = @status", new { patientId, status = (int)status });

        /// <summary>
        /// Every unpaid, undeleted invoice in the database, oldest first.
        /// </summary>
        public IEnumerable<Invoice> UnpaidForAllPatients() => Select<Invoice>(Unpaid, null);

        public IEnumerable<InvoiceBatchItem> UnpaidForAllPatientsV2(SubscriptionFilter subscriptionFilter = SubscriptionFilter.All) =>
            Filter(Select<InvoiceRow>(Unpaid, null), subscriptionFilter).Select(ToBatchItem).ToList();

        /// <summary>
        /// Returns the clinic's unexported invoices with no subscription filtering.
        /// </summary>
        public IEnumerable<Invoice> GetNotExported(int businessId) =>
            Select<Invoice>(" AND ba.ActorID = @businessId" + NotExported, new { businessId });

        /// <summary>
        /// Returns the affected row count, 0 when no invoice has the id; Slettet is not checked
        /// here.
        /// </summary>
        public int UpdateInvoiceStatus(int invoiceId, InvoiceStatus newStatus) =>
            _context.Execute("UPDATE Betaling SET PurreStatus = @newStatus WHERE ID = @invoiceId", new { invoiceId, newStatus = (int)newStatus });

        /// <summary>Nothing remains to pay and the invoice is marked paid.</summary>
        public void ConfirmInvoicePayment(int invoiceId) =>
            _context.Execute("UPDATE Betaling SET RestBel = 0, Betalt = 1 WHERE ID = @invoiceId", new { invoiceId });

        /// <summary>
        /// Only PurreStatus changes and no ExportedInvoices row is written, so the queries built on
        /// NotExported still treat the invoice as unexported.
        /// </summary>
        public int ConfirmInvoiceExported(int invoiceId) => UpdateInvoiceStatus(invoiceId, InvoiceStatus.Exported);

        /// <summary>
        /// The clinic's unexported invoices in the criteria's due and creation ranges, up to the
        /// highest status, created on or after the opt-in start date when one is set; the ids read
        /// "invoice-database" and "clinic-database". The customers of Rallavik's own database are its
        /// customers (RallavikCustomer), elsewhere a patient or a company.
        /// </summary>
        public List<InvoiceOnlineReference> GetExportableInvoicesForClinic(InvoiceExportListCriteria criteria, IEnumerable<ClinicSetting> invoiceExportSettings, bool isInternalDatabase)
        {
            // A null settings list or a missing setting gives a null value.
            var startupSetting = invoiceExportSettings?.FirstOrDefault(s => s.SettingType == SettingType.OptinStartupDate)?.SettingValue;
            // DateTime.TryParse reads the text under the current culture; a value that does not
            // parse leaves the start date null, which switches its clause off.
            DateTime? startupDate = DateTime.TryParse(startupSetting, out var parsed) ? parsed : null;

            // Each optional bound is skipped when its parameter is null. The due bounds compare
            // Forfall itself, not the DueDate fallback, so an invoice with no Forfall drops out
            // once either due bound is set.
            var rows = Select<InvoiceRow>(@" AND ba.ActorID = @ClinicId" + NotExported + @"
   AND (@DueAfter IS NULL OR B.Forfall >= @DueAfter) AND (@DueBefore IS NULL OR B.Forfall <= @DueBefore)
   AND (@CreatedAfter IS NULL OR B.Dato >= @CreatedAfter) AND (@CreatedBefore IS NULL OR B.Dato <= @CreatedBefore)
   AND (@MaxStatus IS NULL OR ISNULL(B.PurreStatus, 0) <= @MaxStatus) AND (@StartupDate IS NULL OR B.Dato >= @StartupDate)",
                new
                {
                    criteria.ClinicId,
                    DueAfter = criteria.DueAfterDate,
                    DueBefore = criteria.DueBeforeDate,
                    criteria.CreatedAfter,
                    criteria.CreatedBefore,
                    MaxStatus = (int?)criteria.MaxStatus,
                    StartupDate = startupDate
                });

            // Each id joins an actor id and the database id with a dash, so invoice 42 at clinic 7
            // gives "42-" and "7-", each followed by the DatabaseId. For the internal database
            // every customer is a RallavikCustomer, whatever IsPatient says.
            return Filter(rows, criteria.SubscriptionFilter)
                .Select(row => new InvoiceOnlineReference
                {
                    InvoiceId = row.Id + "-" + row.DatabaseId,
                    ClinicId = row.BusinessId + "-" + row.DatabaseId,
                    CustomerDebitorType = isInternalDatabase ? "RallavikCustomer" : row.IsPatient ? "Patient" : "Company"
                }).ToList();
        }

        public List<InvoiceV2> GetUnexportedInvoicesForClinic(int clinicId, DateTime? fromDate, DateTime? birthDate, string extraDigits)
        {
            // A null argument drops its condition; otherwise the birth date and the extra digits
            // must equal the customer's BirthDate and PersonalNo exactly.
            return Select<InvoiceV2Row>(" AND ba.ActorID = @clinicId" + NotExported + @"
   AND (@fromDate IS NULL OR B.Dato >= @fromDate) AND (@birthDate IS NULL OR ma.BirthDate = @birthDate)
   AND (@extraDigits IS NULL OR ma.PersonalNo = @extraDigits)", new { clinicId, fromDate, birthDate, extraDigits })
                .Select(row =>
                {
                    // A customer with a PatientActor row counts as a patient, any other as a
                    // company; the customer object is then filled from the same row.
                    row.ReceiverType = row.IsPatient ? "Patient" : "Company";
                    row.Customer.Id = row.CustomerId;
                    row.Customer.SSN = row.PersonalNumber;
                    row.Customer.OrganizationNumber = row.OrganizationNumber;
                    row.Customer.OrganizationName = row.OrganizationName;
                    return (InvoiceV2)row;
                }).ToList();
        }

        public PatientInvoice GetPatientInvoice(int invoiceId)
        {
            var invoice = Select<PatientInvoice>(" AND B.ID = @invoiceId", new { invoiceId }).FirstOrDefault();
            if (invoice != null)
            {
                // The patient carries only the customer id and the composed personal number.
                invoice.Patient = new PatientV2 { Id = invoice.CustomerId, PersonalNumber = invoice.PersonalNumber };
            }
            return invoice;
        }

        public CompanyInvoice GetCompanyInvoice(int invoiceId)
        {
            var invoice = Select<CompanyInvoice>(" AND B.ID = @invoiceId", new { invoiceId }).FirstOrDefault();
            if (invoice != null)
            {
                // The company's name and organisation number come from the customer's MainActor
                // row.
                invoice.Company = new CompanyV2 { Id = invoice.CustomerId, Name = invoice.OrganizationName, OrganizationNumber = invoice.OrganizationNumber };
            }
            return invoice;
        }

        public RallavikCustomerInvoice GetRallavikCustomerInvoice(int invoiceId)
        {
            var invoice = Select<RallavikCustomerInvoice>(" AND B.ID = @invoiceId", new { invoiceId }).FirstOrDefault();
            if (invoice != null)
            {
                // The customer gets no id, only the name and organisation number.
                invoice.Customer = new RallavikCustomer { Name = invoice.OrganizationName, OrganizationNumber = invoice.OrganizationNumber };
            }
            return invoice;
        }

        /// <summary>
        /// The list is materialized, so the query has finished and the connection is free by the
        /// time the caller enumerates.
        /// </summary>
        private IEnumerable<T> Select<T>(string where, object param) =>
            _context.Query<T>(SelectColumns + where + " ORDER BY B.Dato", param).ToList();

        /// <summary>
        /// Works in memory on rows already fetched; any value besides the two cases, such as All,
        /// returns the rows unchanged.
        /// </summary>
        private static IEnumerable<InvoiceRow> Filter(IEnumerable<InvoiceRow> rows, SubscriptionFilter subscriptionFilter)
        {
            switch (subscriptionFilter)
            {
                case SubscriptionFilter.Subscriptions:
                    return rows.Where(row => row.HasSubscription).ToList();
                case SubscriptionFilter.NonSubscriptions:
                    return rows.Where(row => !row.HasSubscription).ToList();
                default:
                    return rows;
            }
        }

        /// <summary>
        /// Copies only the fields a batch item needs from the row.
        /// </summary>
        private static InvoiceBatchItem ToBatchItem(InvoiceRow row) => new InvoiceBatchItem
        {
            InvoiceID = row.Id,
            PersonalNumber = row.PersonalNumber,
            BusinessId = row.BusinessId,
            DatabaseId = row.DatabaseId,
            Type = row.Type,
            HasSubscription = row.HasSubscription
        };

        /// <summary>An invoice row with the subscription and receiver flags the filters read.</summary>
        private class InvoiceRow : Invoice
        {
            /// <summary>
            /// True when an Abonnement row has the same PID and RID as the invoice; reads typed as
            /// plain Invoice ignore this column.
            /// </summary>
            public bool HasSubscription { get; set; }
            public bool IsPatient { get; set; }
        }

        /// <summary>
        /// Adds IsPatient so GetUnexportedInvoicesForClinic can set ReceiverType.
        /// </summary>
        private sealed class InvoiceV2Row : InvoiceV2
        {
            public bool IsPatient { get; set; }
        }
    }
}
