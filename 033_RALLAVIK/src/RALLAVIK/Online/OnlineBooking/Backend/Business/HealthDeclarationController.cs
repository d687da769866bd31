/*
 * Reads and saves patient health declarations, looked up by personal identification number, and
 * writes an audit record for each view, insert or update. Both public methods first resolve the
 * patient ID through the patient DAC. They then work through repositories built on a per-call
 * SqlConnection and DbContext. GetLatest returns either the stored latest declaration with its
 * medications or a fresh default filled with the properties for a new declaration. Register
 * decides between adding a new declaration and overwriting the latest one, and copies medications
 * forward when it adds.
 */
namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    using System;
    using System.Collections.Generic;
    using System.Data.SqlClient;
    using System.Linq;

    using Rallavik.Online.Infrastructure.Exceptions;
    using Rallavik.Online.OnlineBooking.Backend.Dapper;
    using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
    using Rallavik.Online.OnlineBooking.Backend.Data;
    using Rallavik.Online.OnlineBooking.Backend.Entities;
    using Rallavik.Online.OnlineBooking.Model;
    using Rallavik.Online.OnlineBooking.Model.Health;

    using BELSAVEL.DesktopApplication;

    public sealed class HealthDeclarationController : BaseController, IHealthDeclarationController
    {
        /// <summary>
        /// Cache for the database culture, filled on the first read of CurrentCulture and kept for
        /// the life of this controller instance.
        /// </summary>
        private string _currentCulture;

        public HealthDeclarationController(ConnectionString connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// Queries the database culture once and returns it lower-cased with invariant rules, so
        /// later reads need no database round trip.
        /// </summary>
        private string CurrentCulture
        {
            get
            {
                if (this._currentCulture == null)
                {
                    var dac = new DatabaseCompatibilityDAC(this.ConnectionString);
                    this._currentCulture = dac.GetDatabaseCulture().ToLowerInvariant();
                }

                return this._currentCulture;
            }
        }

        private void LogViewHealthDeclaration(int patientID, int healthDeclarationId)
        {
            string comment = $"View Health PatientID {patientID}";
            this.PerformAuditLogging(patientID, AuditEventType.AccessPatientHealthDeclaration, comment, healthDeclarationId);
        }

        private void LogNewHealthDeclaration(int patientID, int healthDeclarationId)
        {
            string comment = $"Insert New Health Declaration PatientID {patientID}";
            this.PerformAuditLogging(patientID, AuditEventType.NewHealthDeclaration, comment, healthDeclarationId);
        }

        private void LogUpdateHealthDeclaration(int patientID, int healthDeclarationId)
        {
            string comment = $"Update Health Declaration PatientID {patientID}";
            this.PerformAuditLogging(patientID, AuditEventType.UpdateHealthDeclaration, comment, healthDeclarationId);
        }

        /// <summary>
        /// Shared by the three log helpers. It opens a new AuditDAC per call and fetches the
        /// current audit user ID. It then writes a Health-table audit record with the given event
        /// type and the declaration ID as RecordId, which defaults to 0.
        /// </summary>
        private void PerformAuditLogging(int patientID, AuditEventType eventType, string comment, int healthDeclarationId = 0)
        {
            var auditDac = new AuditDAC(this.ConnectionString);
            var auditUserID = auditDac.GetAuditUserID();
            AuditRecord auditRecord = new AuditRecord
            {
                EventType = eventType,
                AuditUserID = auditUserID,
                PatientID = patientID,
                SeverityId = 2,
                AuditTypeId = 2,
                TableType = AuditTableType.Health,
                RecordId = healthDeclarationId,
                Comment = comment
            };
            auditDac.LogAuditEventV3(auditRecord);
        }

        /// <summary>
        /// Returns the patient's latest declaration, or a default one when the patient or a
        /// declaration is missing; both paths stamp the caller's personal number on the result.
        /// </summary>
        public HealthDeclaration GetLatest(PersonalIdentification personalNumber)
        {
            using (var connection = new SqlConnection(this.ConnectionString.ToString()))
            {
                using (var context = new DbContext(connection))
                {
                    var patientDac = PatientDACFactory.GetPatientDAC(this.ConnectionString);
                    int? patientId = patientDac.GetPatientIdBySsn(personalNumber);
                    // For an unknown patient a default declaration is returned straight away, and
                    // no audit record is written because there is no patient ID to log against.
                    if (!patientId.HasValue)
                    {
                        var healthPropertyRepositoryTemp = RepositoryFactory.CreateHealthPropertyRepository(context);
                        HealthDeclaration healthDeclarationBase = this.CreateDefaultHealthDeclaration(healthPropertyRepositoryTemp);
                        healthDeclarationBase.PersonalNumber = personalNumber;
                        return healthDeclarationBase;
                    }

                    var healthRepository = RepositoryFactory.CreateHealthRepository(context);
                    var healthDeclaration = healthRepository.GetLatestForPatient(patientId.Value);

                    // The patient exists but has no declaration yet; the default comes back with
                    // Id 0, so the view audit below records RecordId 0.
                    if (healthDeclaration == null)
                    {
                        var healthPropertyRepository = RepositoryFactory.CreateHealthPropertyRepository(context);
                        healthDeclaration = this.CreateDefaultHealthDeclaration(healthPropertyRepository);

                    }  
                    else
                    {
                        // Medications are stored separately by health declaration ID and are
                        // loaded only for a stored declaration; ToList materialises them while the
                        // context is still open.
                        var medicineRepository = new UseOfMedicamentRepository(context);
                        var medications = medicineRepository.GetAllByHealthId(healthDeclaration.Id);
                        healthDeclaration.Medications = medications.ToList();

                    }

                    healthDeclaration.PersonalNumber = personalNumber;

                    this.LogViewHealthDeclaration(patientId.Value, healthDeclaration.Id);

                    return healthDeclaration;
                }
            }
        }

        /// <summary>
        /// Builds an unsaved, unlocked, unsigned declaration with Id 0 and a UTC registration date,
        /// and fills its property list from the repository's set for a new declaration.
        /// </summary>
        private HealthDeclaration CreateDefaultHealthDeclaration(IHealthPropertyRepository repository)
        {
            var healthDeclaration = new HealthDeclaration
            {
                Id = 0,
                Locked = false,
                SignEmployeeId = null,
                RegistrationDate = DateTime.UtcNow
            };

            healthDeclaration.HealthPropertiesList = repository.GetPropertiesForNewDeclaration(healthDeclaration.PatientId).ToList();
            return healthDeclaration;
        }

        /// <summary>
        /// Throws NotFoundException for an unknown patient. Before saving, it overwrites the
        /// patient ID, the registration time (local clock) and UserId (the audit user) on the
        /// passed object.
        /// </summary>
        public void Register(PersonalIdentification personalNumber, HealthDeclaration declaration)
        {
            using (var connection = new SqlConnection(this.ConnectionString.ToString()))
            {
                using (var context = new DbContext(connection))
                {
                    var patientDac = PatientDACFactory.GetPatientDAC(this.ConnectionString);
                    var auditDac = new AuditDAC(this.ConnectionString);
                    var auditUserID = auditDac.GetAuditUserID();

                    int? patientId = patientDac.GetPatientIdBySsn(personalNumber);
                    if (!patientId.HasValue)
                    {
                        throw new NotFoundException("The requested patient does not exist in the database");
                    }

                    declaration.PatientId = patientId.Value;
                    declaration.RegistrationDate = DateTime.Now;

                    declaration.UserId = auditUserID;

                    var healthRepository = RepositoryFactory.CreateHealthRepository(context);
                    HealthDeclaration latestHealthDeclaration = healthRepository.GetLatestForPatient(patientId.Value);
                    // A new row is added when there is no previous declaration, or when the latest
                    // is signed, has an EmployeeId, or was registered on an earlier day; otherwise
                    // the latest is overwritten. Example: an unsigned declaration registered
                    // yesterday gives a new row, while one registered today with no SignDate and
                    // no EmployeeId is updated in place.
                    if (latestHealthDeclaration == null || latestHealthDeclaration.SignDate != null || latestHealthDeclaration.EmployeeId != null || latestHealthDeclaration.RegistrationDate.Date < DateTime.Now.Date)
                    {
                        // Whatever the caller sent in these fields, a new declaration starts
                        // unsigned and valid.
                        declaration.SignEmployeeId = null;
                        declaration.SignDate = null;
                        declaration.Invalid = false;
                        declaration.InvalidationReason = null;
                        healthRepository.Add(declaration);
                        // declaration.Id is read after Add, so the audit entry and the copied
                        // medication rows use whatever Id the repository left on the object.
                        this.LogNewHealthDeclaration(patientId.Value, declaration.Id);

                        // Each of the previous declaration's medications is recreated with the new
                        // HealthId, and then the whole set is written under the new declaration
                        // ID; with no previous medications an empty list is passed.
                        if (latestHealthDeclaration != null)
                        {
                            var medicineRepository = new UseOfMedicamentRepository(context);
                            var medications = medicineRepository.GetAllByHealthId(latestHealthDeclaration.Id);
                            var newMedications = new List<UseOfMedicament>();
                            foreach (var medication in medications)
                            {
                                newMedications.Add(new UseOfMedicament()
                                {
                                    Medication = medication.Medication,
                                    MedicationId = medication.Medication.Id,
                                    HealthId = declaration.Id,
                                });
                            }

                            medicineRepository.DeleteAndInsertNewMedications(newMedications, declaration.Id);
                        }
                    }
                    else
                    {
                        // Reuses the latest declaration's Id so the existing row is overwritten;
                        // its medication rows are not touched in this branch.
                        declaration.Id = latestHealthDeclaration.Id;
                        healthRepository.Update(declaration);
                        this.LogUpdateHealthDeclaration(patientId.Value, declaration.Id);
                    }
                }
            }
        }
    }
}
