/*
 * Handles NTHF insurance registration and cancellation for a clinic's patients, and the revocation
 * of journal-access consent. Insurance rows are written through repositories and consent events
 * through an audit log. Register and cancel first confirm that the clinic holds the
 * NTHF_Registration API permission and that the patient exists, then work on the patient's
 * registrations for one insurance company. Registration and revocation first require the database
 * to support the insurance audit feature. Each public call opens its own connection and DbContext,
 * while audit records go through a separate AuditDAC built from the same connection string.
 */
using System;
using System.Linq;
using System.Data.SqlClient;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.DTO;
using Rallavik.Online.OnlineBooking.Model.ToothInsurance;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public class NTHFInsuranceController : BaseController, INTHFInsuranceController
    {
        public NTHFInsuranceController(ConnectionString connectionString)
            : base(connectionString)
      {
      }

        /// <summary>
        /// Registers the insurance and then logs the patient's consent. The audit entry is written
        /// only after the repository accepts the registration, so a request rejected as a conflict
        /// leaves no consent record.
        /// </summary>
        public void RegisterInsurance(NTHFRegisterParameters insuranceRegistration)
        {
            DBVersionService.CheckDatabaseVersion(ConnectionString, FeatureDatabaseDependency.InsuranceAuditIntegration);
            using (var conn = new SqlConnection(this.ConnectionString.ToString()))
            using (var dbContext = new DbContext(conn))
            {
                EnsureClinicApiPermissionIsGranted(insuranceRegistration.ClinicId, dbContext);
                Patient patient;
                EnsurePatientIsRegistered(insuranceRegistration.PersonalIdentification, dbContext, out patient);

                // Casting the nullable clinic id to int throws InvalidOperationException when the
                // clinic id resolves to nothing.
                var businessId = (int)ClinicHelper.GetClinicID(insuranceRegistration.ClinicId);
                var companyRepository = RepositoryFactory.CreateInsuranceCompanyRepository(dbContext);
                var insuranceCompany = companyRepository.FindByOrganisationNumber(insuranceRegistration.Company.OrgNumber);
				int companyId = 0;
                // A company is added from the request data only when no row with its organisation
                // number is found; otherwise the stored id is reused.
                if (insuranceCompany == null)
                {
                    companyId = companyRepository.RegisterInsuranceCompany(insuranceRegistration.Company);
                }
                else 
                {
                    companyId = insuranceCompany.Id;
                }
       
                var business = RepositoryFactory.CreateBusinessInvoiceDataRepository(dbContext).FindById(businessId);

				var insurance = new NTHFInsuranceRegistration()
                {
                    PatientId = patient.Id,
                    StartDate = insuranceRegistration.StartDate,
                    EndDate = insuranceRegistration.EndDate,
                    CompanyId = companyId
                };

                var insuranceRepository = RepositoryFactory.CreateNTHFInsuranceRepository(dbContext);

				// An existing registration for the patient, with any company, that IsValid accepts
				// blocks the new one with ConflictException before anything is written.
				if (insuranceRepository.GetInsuranceRegistration(insurance.PatientId).Any(i => IsValid(i)))
				{
					throw new ConflictException("Rejected - Patient already has a valid insurance.");
				}

				insuranceRepository.Register(insurance);

                // business.BusinessLicenseId ties the consent audit entry to the clinic's licence,
                // and the consent URL comes from the request.
                AuditInsuranceConsentGranted(patient.Id, insuranceRegistration, business.BusinessLicenseId);
            }
        }



        /// <summary>
        /// Sets a new end date on the patient's registration with the given company. Unlike
        /// registration, it runs no database version check and writes no audit entry.
        /// </summary>
        public void CancelInsurance(NTHFCancelParameters parameters)
        {
            using (var conn = new SqlConnection(this.ConnectionString.ToString()))
            using (var dbContext = new DbContext(conn))
            {
                EnsureClinicApiPermissionIsGranted(parameters.ClinicId, dbContext);
                Patient patient;
                EnsurePatientIsRegistered(parameters.PersonalIdentification, dbContext, out patient);
                InsuranceCompany insuranceCompany;
                EnsureOrganizationNumberExists(parameters, dbContext, out insuranceCompany);
                var insuranceRepository = RepositoryFactory.CreateNTHFInsuranceRepository(dbContext);
                // If several registrations share the company, one that has not yet ended is
                // preferred; otherwise the first returned is checked.
                var registrations = insuranceRepository.GetInsuranceRegistration(patient.Id).Where(i => i.CompanyId == insuranceCompany.Id).ToList();
                var insurance = registrations.FirstOrDefault(i => !i.EndDate.HasValue || i.EndDate.Value.ToUniversalTime() >= DateTime.Now.ToUniversalTime()) ?? registrations.FirstOrDefault();
                // Example: with one ended registration and one open registration for the company,
                // the open one is picked. With only ended ones, the first is picked and is then
                // rejected below as expired.
                if (insurance == null)
                {
                    throw new Infrastructure.Exceptions.ConflictException("Rejected - The Patient has no insurance with the specified insurance company.");
                }
                if (insurance.EndDate.HasValue)
                {
                    // Both sides go through ToUniversalTime, so a stored end date of Unspecified
                    // kind is treated as local time before it is compared with the current moment.
                    if (insurance.EndDate.Value.ToUniversalTime() < DateTime.Now.ToUniversalTime())
                    {
                        throw new Infrastructure.Exceptions.ConflictException("Rejected - The Patients insurance has already expired.");
                    }
                }

                // An end date equal to the start date passes; only a strictly earlier one is
                // rejected.
                if (parameters.EndDate.ToUniversalTime() < insurance.StartDate.ToUniversalTime())
                {
                    throw new Infrastructure.Exceptions.CoreException("The end date cannot be earlier than the start date.");
                }
            
                // The cancel record identifies the row by patient and company and carries only the
                // new end date; StartDate stays at its default.
                var insuranceData = new NTHFInsuranceRegistration()
                {
                    PatientId = patient.Id,
                    EndDate = parameters.EndDate,
                    CompanyId = insurance.CompanyId
                };

                insuranceRepository.Cancel(insuranceData);
            }

        }

        /// <summary>
        /// A registration counts as valid only when it has no end date. Any registration that has
        /// an end date, even one still in the future, does not block a new registration.
        /// </summary>
        private bool IsValid(NTHFInsuranceRegistration insurance)
        {
            return insurance.EndDate.HasValue ? false : true;
        }

        /// <summary>
        /// Throws ForbiddenException rather than a not-found error, so an unknown patient is
        /// reported as not registered at the clinic. On success, the out parameter holds the
        /// patient that was found.
        /// </summary>
        private void EnsurePatientIsRegistered(PersonalIdentification personalIdentification, Rallavik.Online.OnlineBooking.Backend.Dapper.DbContext context,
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
        /// GetClinicID(...).Value throws InvalidOperationException when the clinic id resolves to
        /// nothing. The permission check itself is done by the repository call.
        /// </summary>
        private void EnsureClinicApiPermissionIsGranted(string clinicId, DbContext context)
        {
            var businessId = ClinicHelper.GetClinicID(clinicId).Value;
            var repo = RepositoryFactory.CreateClinicApiPermissionRepository(context);
            repo.EnsurePermissionGranted(businessId, ClinicApiPermissionType.NTHF_Registration);
        }

        /// <summary>
        /// Throws CoreException naming the organisation number when no company has it. Otherwise
        /// the found company is handed back through the out parameter.
        /// </summary>
        private void EnsureOrganizationNumberExists(NTHFCancelParameters parameters, DbContext dbContext, out InsuranceCompany company)
        {
            var companyRepository = RepositoryFactory.CreateInsuranceCompanyRepository(dbContext);
            var currCompany = companyRepository.FindByOrganisationNumber(parameters.OrgNumber);
            if (currCompany == null)
            {
                throw new CoreException("The company with organisationnumber " + parameters.OrgNumber + " could not be found.");
            }
            company = currCompany;
        }

        /// <summary>
        /// Revocation is accepted only after a consent grant is found for this patient and business
        /// licence, and the grant date read here goes into the revocation audit comment. This path
        /// does not check the clinic's API permission. It uses FindPatient, so an unknown patient
        /// raises NotFoundException rather than ForbiddenException.
        /// </summary>
        public void RegisterDataAccessRevoked(NTHFConsentRevocation revocation)
        {
            DBVersionService.CheckDatabaseVersion(ConnectionString, FeatureDatabaseDependency.InsuranceAuditIntegration);
            using (var conn = new SqlConnection(this.ConnectionString.ToString()))
            using (var dbContext = new DbContext(conn))
            {
                var businessId = (int)ClinicHelper.GetClinicID(revocation.ClinicId);
                var patient = FindPatient(revocation.PersonalIdentification, dbContext);
                var business = RepositoryFactory.CreateBusinessInvoiceDataRepository(dbContext).FindById(businessId);

                var auditDAC = new AuditDAC(ConnectionString);
                var grantedData = auditDAC.GetConsentGranted(patient.Id, business.BusinessLicenseId);

                if (!grantedData.IsGranted)
                {
                    throw new Infrastructure.Exceptions.CoreException("Consent can not be revoked before it has been granted.");
                }

                AuditLogJournalAccessRevoked(patient.Id, revocation, business.BusinessLicenseId, grantedData.GrantedDate);
            }
        }

        /// <summary>
        /// Writes a JournalAccessRevoked event under the audit user id from AuditDAC. The event
        /// records the grant and revocation dates in its comment, plus the consent URL from the
        /// request.
        /// </summary>
        private void AuditLogJournalAccessRevoked(int patientId, NTHFConsentRevocation revocation, int businessLicenseId, DateTime grantedDate)
        {
            var auditDAC = new AuditDAC(ConnectionString);
            int auditUserId = auditDAC.GetAuditUserID();
            AuditEventType eventType = AuditEventType.JournalAccessRevoked;

            var record = new AuditRecord()
            {
                EventType = eventType,
                AuditUserID = auditUserId,
                PatientID = patientId,
                Comment = FormatRevocationMessage(grantedDate, revocation.RevokedDate),
                ConsentURL = revocation.ConsentURL,
                BusinesssLicenseId = businessLicenseId
            };

            auditDAC.LogAuditEventV2(record);
        }

        /// <summary>
        /// Writes a ConsentToInsuranceRegistration event whose comment carries the date of logging,
        /// not the insurance start date.
        /// </summary>
        private void AuditInsuranceConsentGranted(int patientId, NTHFRegisterParameters insuranceRegistration, int businessLicenseId)
        {
            var auditDAC = new AuditDAC(ConnectionString);
            int auditUserId = auditDAC.GetAuditUserID();
            AuditEventType eventType = AuditEventType.ConsentToInsuranceRegistration;

            var record = new AuditRecord()
            {
                EventType = eventType,
                AuditUserID = auditUserId,
                PatientID = patientId,
                Comment = FormatInsuranceConsentGranted(),
                ConsentURL = insuranceRegistration.Consent.Url,
                BusinesssLicenseId = businessLicenseId
            };

            auditDAC.LogAuditEventV2(record);
        }

        private string FormatRevocationMessage(DateTime grantedDate, DateTime revokedDate)
        {
            // Each date renders as a two-digit day, two-digit month and four-digit year separated
            // by dots, and the time of day is dropped.
            return string.Format("Samtycke for utleverering av journal gitt {0:dd.MM.yyyy} tilbaketruket {1:dd.MM.yyyy}", grantedDate, revokedDate);
        }

        private string FormatInsuranceConsentGranted()
        {
            // DateTime.Now stamps the server's local date at the moment of logging as the consent
            // date.
            return string.Format("Samtycke til registrering av forsikring givet {0:dd.MM.yyyy}", DateTime.Now);
        }

        /// <summary>
        /// Performs the same lookup as EnsurePatientIsRegistered, but throws NotFoundException and
        /// returns the patient.
        /// </summary>
        private Patient FindPatient(PersonalIdentification personalIdentification, DbContext context)
        {
            var repo = RepositoryFactory.CreatePatientRepository(context);
            var patient = repo.FindBySSN(personalIdentification);
            if (patient == null)
            {
                throw new Infrastructure.Exceptions.NotFoundException("The specified patient can not be found in the database.");
            }
            return patient;
        }
    }
}
