/*
 * Exposes invoice reads and the invoice export step, with each call opening its own SqlConnection
 * and DbContext and delegating queries to repositories. Patient-scoped reads first turn the
 * personal identification number into a patient ID and throw NotFoundException when none exists.
 * Single-invoice and clinic reads check the clinic's API permission first. Single-invoice reads
 * then also require either an internal or a customer database, depending on the kind of invoice.
 * SetInvoiceAsExported runs inside a read-committed unit of work: it validates the invoice, finds
 * or creates today's export batch, writes an export row, flags the invoice as exported, commits,
 * and then writes an audit record.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Invoices;
using BELSAVEL.DesktopApplication;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public class InvoiceController : BaseController, IInvoiceController
    {
        public InvoiceController(ConnectionString connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// If the personal number maps to no patient, throws NotFoundException naming it; otherwise
        /// returns the repository's invoices for that patient ID under the subscription filter.
        /// </summary>
        public IEnumerable<Invoice> GetAllForPatient(PersonalIdentification patientId, SubscriptionFilter subscriptionFilter)
        {
            using (var connection = new SqlConnection(ConnectionString.ToString()))
            using (var context = new DbContext(connection))
            {
                var patientDac = PatientDACFactory.GetPatientDAC(ConnectionString);
                int? patId = patientDac.GetPatientIdBySsn(patientId);
                if (!patId.HasValue)
                {
                    throw new NotFoundException("The requested patient, '" + patientId + "', could not be found.");
                }

                var repository = RepositoryFactory.CreateInvoiceRepository(context);
                var userInvoices = repository.GetAllForPatient(patId.Value, subscriptionFilter);

                return userInvoices;
            }
        }

        /// <summary>
        /// Same patient lookup as GetAllForPatient, but the repository is asked only for invoices
        /// not yet exported, narrowed to the given clinic.
        /// </summary>
        public IEnumerable<Invoice> GetUnExportedForPatient(PersonalIdentification patientId, int clinicId, SubscriptionFilter subscriptionFilter)
        {
            using (var connection = new SqlConnection(ConnectionString.ToString()))
            using (var context = new DbContext(connection))
            {
                var patientDac = PatientDACFactory.GetPatientDAC(ConnectionString);
                int? patId = patientDac.GetPatientIdBySsn(patientId);
                if (!patId.HasValue)
                {
                    throw new NotFoundException("The requested patient, '" + patientId + "', could not be found.");
                }

                var repository = RepositoryFactory.CreateInvoiceRepository(context);

                var userInvoices = repository.GetNotExported(patId.Value, clinicId, subscriptionFilter);

                return userInvoices;
            }
        }

        public IEnumerable<Invoice> UnpaidForAllPatients()
        {
            using (var connection = new SqlConnection(ConnectionString.ToString()))
            using (var context = new DbContext(connection))
            {
                var repository = RepositoryFactory.CreateInvoiceRepository(context);
                var results = repository.UnpaidForAllPatients();
                return results;
            }
        }
        /// <summary>
        /// Unlike the overload above, takes a subscription filter and returns batch items rather
        /// than invoices.
        /// </summary>
        public IEnumerable<InvoiceBatchItem> UnpaidForAllPatientsV2(SubscriptionFilter subscriptionFilter)
        {
            using (var connection = new SqlConnection(ConnectionString.ToString()))
            using (var context = new DbContext(connection))
            {
                var repository = RepositoryFactory.CreateInvoiceRepository(context);
                var results = repository.UnpaidForAllPatientsV2(subscriptionFilter);
                return results;
            }
        }

        /// <summary>
        /// Passes FindById's result straight through, so a missing ID is not turned into an
        /// exception here.
        /// </summary>
        public Invoice GetInvoiceById(int id)
        {
            using (var connection = new SqlConnection(ConnectionString.ToString()))
            using (var context = new DbContext(connection))
            {
                var repository = RepositoryFactory.CreateInvoiceRepository(context);
                return repository.FindById(id);
            }
        }

        /// <summary>
        /// Marks one invoice as exported and records it in an export batch. It throws
        /// NotFoundException for an unknown ID, and CoreException if the invoice is already
        /// exported or fully paid, before anything is written. exportType selects which of today's
        /// batches to join.
        /// </summary>
        public void SetInvoiceAsExported(int invoiceId, string exportType = null)
        {
            using (var connection = new SqlConnection(ConnectionString.ToString()))
            using (var context = new DbContext(connection))
            {
                // The unit of work is opened before the reads so that the batch insert, the export
                // row and the status change are committed together by SaveChanges at the end.
                var unitOfWork = context.CreateUnitOfWork(IsolationLevel.ReadCommitted);
                var invoiceRepository = RepositoryFactory.CreateInvoiceRepository(context);

                var existingInvoice = invoiceRepository.FindById(invoiceId);
                if (existingInvoice == null)
                {
                    throw new NotFoundException($"The invoice with id {invoiceId} could not be found in the database.");
                }

                var patientDac = PatientDACFactory.GetPatientDAC(ConnectionString);

                if (existingInvoice.Status == InvoiceStatus.Exported)
                {
                    throw new CoreException("The invoice is already exported.");
                }

                if (existingInvoice.FullyPaid)
                {
                    throw new CoreException("The invoice has already been paid.");
                }

                var exportBatchRepository = RepositoryFactory.CreateInvoiceExportBatchRepository(context);
                var auditDac = new AuditDAC(this.ConnectionString);
                var auditUserId = auditDac.GetAuditUserID();

                // Invoices exported on the same day with the same exportType share one batch. The
                // batch is created only for the first such invoice, so StatusBeforeExport holds
                // that invoice's status. Example: three exports today with one type are added to a
                // single batch.
                var exportBatch = exportBatchRepository.GetTodaysBatch(exportType);
                if (exportBatch == null)
                {
                    exportBatch = new InvoiceExportBatch();
                    exportBatch.Id = Guid.NewGuid();
                    exportBatch.UserId = auditUserId;
                    exportBatch.ExportedDate = DateTime.Now;
                    exportBatch.StatusBeforeExport = existingInvoice.Status;
                    exportBatch.Active = true;

                    // Format is set only for a non-blank exportType; otherwise the new batch keeps
                    // its default.
                    if (!string.IsNullOrWhiteSpace(exportType))
                    {
                        exportBatch.Format = exportType;
                    }

                    exportBatchRepository.Add(exportBatch);
                }

                var customerInvoiceDataRepository = RepositoryFactory.CreateCustomerInvoiceDataRepository(context);
                var businessInvoiceDataRepository = RepositoryFactory.CreateBusinessInvoiceDataRepository(context);
                var customerData = customerInvoiceDataRepository.FindById(existingInvoice.CustomerId);
                var businessData = businessInvoiceDataRepository.FindById(existingInvoice.BusinessId);

                // The export row combines the invoice, its batch, and the business and customer
                // invoice data looked up by the invoice's BusinessId and CustomerId.
                var invoiceExport = new InvoiceExport(existingInvoice, exportBatch, businessData, customerData);

                var exportRepository = RepositoryFactory.CreateInvoiceExportRepository(context);

                // Chooses the export insert by database version: AddV2 where the InvoiceExportV2
                // feature is supported, Add otherwise.
                if (DBVersionService.IsFeatureSupported(FeatureDatabaseDependency.InvoiceExportV2, ConnectionString))
                {
                    exportRepository.AddV2(invoiceExport);
                }
                else
                {
                    exportRepository.Add(invoiceExport);
                }

                // The status change must touch at least one row; if none is touched,
                // NotFoundException is thrown before SaveChanges is reached.
                int numInvoicesChanged = invoiceRepository.UpdateInvoiceStatus(invoiceId, InvoiceStatus.Exported);
                if (numInvoicesChanged < 1)
                {
                    throw new NotFoundException("No invoices were marked as exported. Make sure you pass the correct invoiceId");
                }

                unitOfWork.SaveChanges();

                // The audit runs only after SaveChanges returns, using the invoice's CustomerId as
                // the patient ID and the business data's license ID.
                this.AuditInvoiceBatchExport(existingInvoice.CustomerId, AuditEventType.ExportInvoice, exportBatch.Id, auditDac, auditUserId, businessData.BusinessLicenseId);
            }
        }

        /// <summary>
        /// Writes one audit entry per exported invoice, with a comment naming the batch GUID. It
        /// goes through LogAuditEvent with AuditTypeId 0 and sets no table type or record ID.
        /// </summary>
        private void AuditInvoiceBatchExport(int patientId, AuditEventType eventType, Guid exportBatchId, AuditDAC dac, int auditUserId, int businessLicenseId)
        {
            AuditRecord record = new AuditRecord
            {
                EventType = eventType,
                AuditUserID = auditUserId,
                PatientID = patientId,
                Comment = $"Invoice batch {exportBatchId.ToString()} transferred",
                SeverityId = 2,
                AuditTypeId = 0,
                BusinesssLicenseId = businessLicenseId
            };

            dac.LogAuditEvent(record);
        }

        public IEnumerable<Invoice> GetUnexportedInvoicesFromDate(DateTime fromDate, SubscriptionFilter subscriptionFilter)
        {
            using (var connection = new SqlConnection(ConnectionString.ToString()))
            using (var context = new DbContext(connection))
            {
                var repository = RepositoryFactory.CreateInvoiceRepository(context);

                var userInvoices = repository.GetNotExported(fromDate, subscriptionFilter);

                return userInvoices;
            }
        }

        /// <summary>
        /// Same query as GetUnexportedInvoicesFromDate but through GetNotExportedV2, returning
        /// batch items instead of invoices.
        /// </summary>
        public IEnumerable<InvoiceBatchItem> GetUnexportedInvoicesFromDateV2(DateTime fromDate, SubscriptionFilter subscriptionFilter)
        {
            using (var connection = new SqlConnection(ConnectionString.ToString()))
            using (var context = new DbContext(connection))
            {
                var repository = RepositoryFactory.CreateInvoiceRepository(context);

                var userInvoices = repository.GetNotExportedV2(fromDate, subscriptionFilter);

                return userInvoices;
            }
        }

        /// <summary>
        /// The permission check runs first, so an invoice without a clinic fails with
        /// NotFoundException before the database type is checked; patient invoices are served only
        /// from customer databases.
        /// </summary>
        public OnlineBooking.Model.PatientInvoice GetSpecificPatientInvoice(int invoiceId)
        {
            using (var connection = new SqlConnection(ConnectionString.ToString()))
            using (var context = new DbContext(connection))
            {
                this.EnsureClinicApiPermissionIsGrantedForInvoice(invoiceId, context, connection, ClinicApiPermissionType.InvoicesGet);
                this.EnsureDatabaseIsCustomerDB();

                var repository = RepositoryFactory.CreateInvoiceRepository(context);
                return repository.GetPatientInvoice(invoiceId);
            }
        }

        /// <summary>
        /// Same checks as GetSpecificPatientInvoice, returning the company form of the invoice.
        /// </summary>
        public OnlineBooking.Model.CompanyInvoice GetSpecificCompanyInvoice(int invoiceId)
        {
            using (var connection = new SqlConnection(ConnectionString.ToString()))
            using (var context = new DbContext(connection))
            {
                this.EnsureClinicApiPermissionIsGrantedForInvoice(invoiceId, context, connection, ClinicApiPermissionType.InvoicesGet);
                this.EnsureDatabaseIsCustomerDB();

                var repository = RepositoryFactory.CreateInvoiceRepository(context);
                return repository.GetCompanyInvoice(invoiceId);
            }
        }

        /// <summary>
        /// The database rule is reversed here: this form is served only from an internal database.
        /// </summary>
        public OnlineBooking.Model.Invoices.RallavikCustomerInvoice GetSpecificRallavikCustomerInvoice(int invoiceId)
        {
            using (var connection = new SqlConnection(ConnectionString.ToString()))
            using (var context = new DbContext(connection))
            {
                this.EnsureClinicApiPermissionIsGrantedForInvoice(invoiceId, context, connection, ClinicApiPermissionType.InvoicesGet);
                this.EnsureDatabaseIsInternal();

                var repository = RepositoryFactory.CreateInvoiceRepository(context);
                return repository.GetRallavikCustomerInvoice(invoiceId);
            }
        }

        /// <summary>
        /// This check and EnsureDatabaseIsCustomerDB test the same IsInternalDatabase flag in
        /// opposite directions, so for any database exactly one of them passes.
        /// </summary>
        private void EnsureDatabaseIsInternal()
        {
            var dbDac = DACFactory.CreateDatabaseCompatibilityDAC(ConnectionString);
            if (!dbDac.IsInternalDatabase())
            {
                throw new CoreException("Rallavik customer invoices can only be retrieved from internal databases.");
            }
        }

        private void EnsureDatabaseIsCustomerDB()
        {
            var dbDac = DACFactory.CreateDatabaseCompatibilityDAC(ConnectionString);
            if (dbDac.IsInternalDatabase())
            {
                throw new CoreException("Invoices for Rallavik customers should be retrieved using the /api/v1/opuscustomers/ endpoint.");
            }
        }

        /// <summary>
        /// Lists the invoices a clinic may export, filtered by the criteria, the clinic's opt-in
        /// settings and whether the database is internal.
        /// </summary>
        public List<InvoiceOnlineReference> GetExportableInvoicesForClinic(InvoiceExportListCriteria exportListCriteria)
        {
            using (var connection = new SqlConnection(ConnectionString.ToString()))
            using (var context = new DbContext(connection))
            {
                this.EnsureClinicApiPermissionIsGrantedForClinic(exportListCriteria.ClinicId, context, ClinicApiPermissionType.InvoicesGet);
                var clinicOptinSettings = this.GetCliniOptinSettings(exportListCriteria.ClinicId, context);

                var dbIsInternal = DACFactory.CreateDatabaseCompatibilityDAC(ConnectionString).IsInternalDatabase();
                var invoicesStatusToFilter = exportListCriteria.StatusToFilterOn;
                // A filter on ManuallyPaid, Paid, Exported or AutoGiroCancelled is rejected with a
                // BadRequest CoreException before any invoice query runs.
                if (invoicesStatusToFilter == InvoiceStatus.ManuallyPaid
                    || invoicesStatusToFilter == InvoiceStatus.Paid
                    || invoicesStatusToFilter == InvoiceStatus.Exported
                    || invoicesStatusToFilter == InvoiceStatus.AutoGiroCancelled)

                {
                    throw new CoreException("Invalid max status. Valid values are 0-3.", System.Net.HttpStatusCode.BadRequest);
                }

                var repository = RepositoryFactory.CreateInvoiceRepository(context);

                var invoices = repository.GetExportableInvoicesForClinic(exportListCriteria, clinicOptinSettings, dbIsInternal);
                return invoices;
            }
        }

        /// <summary>
        /// Requires the InvoicesGetUnexported permission rather than InvoicesGet; fromDate,
        /// birthDate and extraDigits reach the repository unchanged, nulls included.
        /// </summary>
        public List<InvoiceV2> GetUnexportedInvoicesForClinic(int clinicId, DateTime? fromDate, DateTime? birthDate, string extraDigits)
        {
            using (var connection = new SqlConnection(ConnectionString.ToString()))
            using (var context = new DbContext(connection))
            {
                this.EnsureClinicApiPermissionIsGrantedForClinic(clinicId, context, ClinicApiPermissionType.InvoicesGetUnexported);
                var repository = RepositoryFactory.CreateInvoiceRepository(context);

                var invoices = repository.GetUnexportedInvoicesForClinic(clinicId, fromDate, birthDate, extraDigits);

                return invoices;
            }
        }

        /// <summary>
        /// Resolves the invoice's clinic through a separate ORM context on the same connection. A
        /// null or 0 clinic ID is reported as a missing invoice; otherwise that clinic's permission
        /// is checked.
        /// </summary>
        private void EnsureClinicApiPermissionIsGrantedForInvoice(int invoiceId, DbContext context, SqlConnection connection, ClinicApiPermissionType clinicApiPermissionType)
        {
            var ormContext = new ORMDbContext(connection);
            var clinicRepository = RepositoryFactory.CreateClinicV2Repository(ormContext);

            var clinicIdForInvoice = clinicRepository.GetClinicIdForInvoice(invoiceId);

            if (clinicIdForInvoice == null || clinicIdForInvoice == 0)
            {
                throw new NotFoundException($"Invoice {invoiceId} can not be found.");
            }
            
            this.EnsureClinicApiPermissionIsGrantedForClinic(clinicIdForInvoice.Value, context, clinicApiPermissionType);
        }

        /// <summary>
        /// The permission decision is left to the repository's EnsurePermissionGranted.
        /// </summary>
        private void EnsureClinicApiPermissionIsGrantedForClinic(int clinicId, DbContext context, ClinicApiPermissionType clinicApiPermissionType)
        {
            var clinicApiPermissionRepository = RepositoryFactory.CreateClinicApiPermissionRepository(context);
            clinicApiPermissionRepository.EnsurePermissionGranted(clinicId, clinicApiPermissionType);
        }

        /// <summary>
        /// Opt-in settings are read through the API permission repository and passed on to the
        /// exportable-invoice query.
        /// </summary>
        private IEnumerable<ClinicSetting> GetCliniOptinSettings(int clinicId, DbContext context)
        {
            var clinicApiPermissionRepository = RepositoryFactory.CreateClinicApiPermissionRepository(context);
            return clinicApiPermissionRepository.GetOptinSettingsForClinic(clinicId);
        }
    }
}
