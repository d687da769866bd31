/*
 * Returns a patient's NTHF journal records for a consented date range and logs the access in the
 * audit trail. The consent must be given and must carry both dates before anything else runs. Then
 * the database version, the clinic's NTHF_Registration permission and the patient are checked, in
 * that order. Records are fetched for the consent interval and clinic, and an audit event records
 * the interval, the consent URL and how many rows were returned.
 */
using Rallavik.Online.Infrastructure.Exceptions;
using System;
using System.Collections.Generic;
using System.Linq;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Data;
using BELSAVEL.DesktopApplication;
using System.Data.SqlClient;
using Rallavik.Online.OnlineBooking.Model.ToothInsurance;
using Rallavik.Online.OnlineBooking.Model.Invoices;
using Rallavik.Online.OnlineBooking.Model.DTO;
using Rallavik.Online.OnlineBooking.Model.Journal;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public class NTHFRecordController : BaseController, INTHFRecordController
    {
        public NTHFRecordController(ConnectionString connectionString)
            : base(connectionString)
      {
      }

        public IEnumerable<NTHFRecordRow> GetInsuranceRecords(NTHFRecordListParameters parameters)
        {
            // Runs before any database work. Because it requires both dates, the StartDate.Value
            // and EndDate.Value reads below cannot throw.
            EnsureConsentSet(parameters.JournalAccessConsent);
            DBVersionService.CheckDatabaseVersion(ConnectionString, FeatureDatabaseDependency.InsuranceAuditIntegration);
            using (var conn = new SqlConnection(this.ConnectionString.ToString()))
            using (var dbContext = new DbContext(conn))
            {
                // The nullable clinic id cast throws InvalidOperationException when the clinic
                // cannot be resolved. The numeric id is used for the permission and business
                // lookups, while the search criteria take the original ClinicId string.
                var businessId = (int)ClinicHelper.GetClinicID(parameters.ClinicId);
                EnsureClinicApiPermissionIsGranted(businessId, dbContext);

                Patient patient;
                EnsurePatientIsRegistered(parameters.PersonalIdentification, dbContext, out patient);

                var business = RepositoryFactory.CreateBusinessInvoiceDataRepository(dbContext).FindById(businessId);

                var journalRepository = RepositoryFactory.CreateNTHFRecordRepository(dbContext);
                var journalRecordSearchCriteria = new NTHFJournalSearchCriteria(patient.Id, parameters.ClinicId)
                {
                    FromDate = parameters.JournalAccessConsent.StartDate.Value,
                    ToDate = parameters.JournalAccessConsent.EndDate.Value
                };
                var journalRecords = journalRepository.GetPatientRecords(journalRecordSearchCriteria);
                // Count() on the fetched records gives the row count that is logged with the
                // access. The audit event is written before the records are returned, so a failure
                // while logging means the caller gets no records.
                AuditLogJournalAccess(patient.Id, parameters, business.BusinessLicenseId, AuditEventType.JournalAccessApproved, journalRecords.Count());

                return journalRecords;
            }
        }

        private void EnsureConsentSet(JournalAccessConsent consent)
        {
            if (!consent.ConsentGiven)
            {
                throw new CoreException("Consent has not been given. Make sure it is specified as part of request.");
            }

            if (!consent.StartDate.HasValue || !consent.EndDate.HasValue)
            {
                throw new CoreException("An interval for journal request must be specified.");
            }
        }

        /// <summary>
        /// Throws ForbiddenException for an unknown patient, reporting it as not registered at this
        /// clinic.
        /// </summary>
        private void EnsurePatientIsRegistered(PersonalIdentification personalIdentification, DbContext context,
            out Patient patient)
        {
            var repo = RepositoryFactory.CreatePatientRepository(context);
            patient = repo.FindBySSN(personalIdentification);
            if (patient == null)
            {
                throw new Infrastructure.Exceptions.ForbiddenException("Rejected - The patient is not registered at this clinic.");
            }
        }

        /// <summary>
        /// Journal access reuses the NTHF_Registration permission type; no separate journal
        /// permission is checked.
        /// </summary>
        private void EnsureClinicApiPermissionIsGranted(int businessId, DbContext context)
        {
            var repo = RepositoryFactory.CreateClinicApiPermissionRepository(context);
            repo.EnsurePermissionGranted(businessId, ClinicApiPermissionType.NTHF_Registration);
        }

        /// <summary>
        /// Stores the requested interval both in the comment text and in
        /// RecordStartDate/RecordEndDate, alongside the consent URL and business licence id.
        /// </summary>
        private void AuditLogJournalAccess(int patientID, NTHFRecordListParameters parameters, int businessLicenseId, AuditEventType eventType, int journalRowCount)
        {
            var auditDAC = new AuditDAC(ConnectionString);
            int auditUserId = auditDAC.GetAuditUserID();
            
            var record = new AuditRecord()
            {
                EventType = eventType,
                AuditUserID = auditUserId,
                PatientID = patientID,
                Comment = FormatConsentMessage(parameters.JournalAccessConsent.StartDate.Value, parameters.JournalAccessConsent.EndDate.Value, journalRowCount),
                ConsentURL = parameters.JournalAccessConsent.ConsentUrl,
                RecordStartDate = parameters.JournalAccessConsent.StartDate,
                RecordEndDate = parameters.JournalAccessConsent.EndDate,
                BusinesssLicenseId = businessLicenseId
            };

            auditDAC.LogAuditEventV2(record);
        }

        private string FormatConsentMessage(DateTime start, DateTime end, int journalRowCount)
        {
            // The placeholders are filled with the current date as the consent date, then the
            // interval start and end, then the row count. For example, 12 rows reads "Antall
            // rader: 12".
            return string.Format("Samtycke for utleverering av journal gitt {0:dd.MM.yyyy} for {1:dd.MM.yyyy} til {2:dd.MM.yyyy}. Antall rader: {3}", DateTime.Now, start, end, journalRowCount);
        }
    }
}
