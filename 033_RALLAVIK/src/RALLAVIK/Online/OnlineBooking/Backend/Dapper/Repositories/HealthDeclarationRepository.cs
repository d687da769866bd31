/*
 * Loads and saves health declarations and their answers with Dapper. Every read runs the
 * declaration query first. WithProperties then fetches the answers of all returned declarations in
 * one more query, attaches each answer's HealthField and gives each declaration its own answers.
 * Writes use Parameters to map the entity to the SQL placeholders. Add and Update both finish in
 * InsertProperties, which stamps the declaration id on every answer before inserting. Update
 * deletes and reinserts the answers as separate commands, so they are only kept together when a
 * unit of work is active.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Rallavik.Online.OnlineBooking.Model.Health;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    /// <summary>
    /// Health declarations of the clinic database (table Health) with their answers (HealthProp,
    /// each with its HealthField); the free medication text is the column UseOfMedication.
    /// </summary>
    public class HealthDeclarationRepository : RepositoryBase<HealthDeclaration, int>, IHealthDeclarationRepository
    {
        /// <summary>
        /// Aliases match HealthDeclaration's property names, and UserId reads 0 when User_ID is
        /// null; callers append their own WHERE clause.
        /// </summary>
        private const string SelectQuery = @"
SELECT HealthID AS Id, Patient_ID AS PatientId, Employee_ID AS EmployeeId, SignEmployee_ID AS SignEmployeeId,
       ISNULL(User_ID, 0) AS UserId, RegDate AS RegistrationDate, SignDate, MedicalTreatment, MTNotes, StateOfHealth,
       Cave, UseOfMedication AS MedicationFreeText, Pregnant, LastTreatment, VisitCause, Notes, Locked, Invalid,
       InvalidationReason, GeneralPractitionerName, GeneralPractitionerHPR
  FROM Health";

        private const string SelectPropertiesQuery = @"
SELECT hp.HealthPropID AS Id, hp.Health_ID AS HealthId, hp.HealthField_ID AS HealthFieldId, hp.PropValue AS PropertyValue,
       ISNULL(hp.PropCode, 0) AS PropertyCode, hp.PropNB,
       hf.HealthFieldID AS Id, hf.FieldName AS Name, hf.Priority, hf.GenCave AS IsCave, hf.Code, hf.IsStandard, hf.InUse,
       hf.CreationDate, hf.HealthFieldType AS Type
  FROM HealthProp hp
  JOIN HealthField hf ON hf.HealthFieldID = hp.HealthField_ID
 WHERE hp.Health_ID IN @healthIds";

        /// <summary>
        /// The trailing SELECT returns the new identity in the same batch, and Add reads it as the
        /// single result row.
        /// </summary>
        private const string InsertQuery = @"
INSERT INTO Health (Patient_ID, Employee_ID, SignEmployee_ID, User_ID, RegDate, SignDate, MedicalTreatment, MTNotes, StateOfHealth,
                    Cave, UseOfMedication, Pregnant, LastTreatment, VisitCause, Notes, Locked, Invalid, InvalidationReason,
                    GeneralPractitionerName, GeneralPractitionerHPR)
VALUES (@PatientId, @EmployeeId, @SignEmployeeId, @UserId, @RegistrationDate, @SignDate, @MedicalTreatment, @MTNotes, @StateOfHealth,
        @Cave, @MedicationFreeText, @Pregnant, @LastTreatment, @VisitCause, @Notes, @Locked, @Invalid, @InvalidationReason,
        @GeneralPractitionerName, @GeneralPractitionerHPR);
SELECT CAST(SCOPE_IDENTITY() AS int)";

        /// <summary>
        /// Patient_ID is not in the SET list, so an update never moves a declaration to another
        /// patient.
        /// </summary>
        private const string UpdateQuery = @"
UPDATE Health
   SET Employee_ID = @EmployeeId, SignEmployee_ID = @SignEmployeeId, User_ID = @UserId, RegDate = @RegistrationDate, SignDate = @SignDate,
       MedicalTreatment = @MedicalTreatment, MTNotes = @MTNotes, StateOfHealth = @StateOfHealth, Cave = @Cave,
       UseOfMedication = @MedicationFreeText, Pregnant = @Pregnant, LastTreatment = @LastTreatment, VisitCause = @VisitCause,
       Notes = @Notes, Locked = @Locked, Invalid = @Invalid, InvalidationReason = @InvalidationReason,
       GeneralPractitionerName = @GeneralPractitionerName, GeneralPractitionerHPR = @GeneralPractitionerHPR
 WHERE HealthID = @Id";

        /// <summary>
        /// Executed with a list of answers, so Dapper runs it once per element.
        /// </summary>
        private const string InsertPropertyQuery = @"
INSERT INTO HealthProp (Health_ID, HealthField_ID, PropValue, PropCode, PropNB)
VALUES (@HealthId, @HealthFieldId, @PropertyValue, @PropertyCode, @PropNB)";

        public HealthDeclarationRepository(IDbContext context) : base(context)
        {
        }

        /// <summary>
        /// Null when no declaration has the id; otherwise the declaration arrives with its answers
        /// attached.
        /// </summary>
        public override HealthDeclaration FindById(int id)
        {
            return WithProperties(_context.Query<HealthDeclaration>(SelectQuery + " WHERE HealthID = @id", new { id })).FirstOrDefault();
        }

        public IEnumerable<HealthDeclaration> FindForPatient(int patientId)
        {
            // Newest registration first, each declaration carrying its answers.
            return WithProperties(_context.Query<HealthDeclaration>(SelectQuery + " WHERE Patient_ID = @patientId ORDER BY RegDate DESC", new { patientId }));
        }

        /// <summary>The patient's latest valid declaration, or null.</summary>
        public HealthDeclaration GetLatestForPatient(int patientId)
        {
            // A null Invalid counts as valid. When two declarations share a RegDate, the one with
            // the higher HealthID wins.
            return WithProperties(_context.Query<HealthDeclaration>(
                SelectQuery + " WHERE HealthID = (SELECT TOP 1 HealthID FROM Health WHERE Patient_ID = @patientId AND ISNULL(Invalid, 0) = 0 ORDER BY RegDate DESC, HealthID DESC)",
                new { patientId })).FirstOrDefault();
        }

        public void SignHealthDeclaration(int healthId, int employeeId)
        {
            // SignDate comes from the database server clock, and the row is locked in the same
            // statement.
            _context.Execute("UPDATE Health SET SignEmployee_ID = @employeeId, SignDate = GETDATE(), Locked = 1 WHERE HealthID = @healthId",
                new { healthId, employeeId });
        }

        /// <summary>Inserts the declaration and its answers; the new id is set on the declaration.</summary>
        public override void Add(HealthDeclaration entity)
        {
            // The id must be set before InsertProperties runs so that the answers point at the new
            // row.
            entity.Id = _context.Query<int>(InsertQuery, Parameters(entity)).First();
            InsertProperties(entity);
        }

        /// <summary>Overwrites the declaration and replaces its answers.</summary>
        public override void Update(HealthDeclaration entity)
        {
            // Answers are replaced whole: all old HealthProp rows for the id are deleted, then the
            // current list is inserted. A null or empty list leaves the declaration with no
            // answers.
            _context.Execute(UpdateQuery, Parameters(entity));
            _context.Execute("DELETE FROM HealthProp WHERE Health_ID = @Id", new { entity.Id });
            InsertProperties(entity);
        }

        private void InsertProperties(HealthDeclaration entity)
        {
            // A null list is treated as empty here and in the check below.
            foreach (var property in entity.HealthPropertiesList ?? new List<HealthProperty>())
            {
                property.HealthId = entity.Id;
            }
            // With no answers there is nothing to execute, so the insert is skipped.
            if (entity.HealthPropertiesList != null && entity.HealthPropertiesList.Any())
            {
                _context.Execute(InsertPropertyQuery, entity.HealthPropertiesList);
            }
        }

        /// <summary>
        /// StateOfHealth is sent as a nullable int; the other names match the @ placeholders of
        /// InsertQuery and UpdateQuery.
        /// </summary>
        private static object Parameters(HealthDeclaration entity) => new
        {
            entity.Id, entity.PatientId, entity.EmployeeId, entity.SignEmployeeId, entity.UserId, entity.RegistrationDate, entity.SignDate,
            entity.MedicalTreatment, entity.MTNotes, StateOfHealth = (int?)entity.StateOfHealth, entity.Cave, entity.MedicationFreeText,
            entity.Pregnant, entity.LastTreatment, entity.VisitCause, entity.Notes, entity.Locked, entity.Invalid, entity.InvalidationReason,
            entity.GeneralPractitionerName, entity.GeneralPractitionerHPR
        };

        private List<HealthDeclaration> WithProperties(IEnumerable<HealthDeclaration> declarations)
        {
            // Materialized once so the ids can be read and the same objects filled in.
            var list = declarations.ToList();
            // With no declarations there is no id list to send, so the answer query is skipped.
            if (list.Count == 0)
            {
                return list;
            }

            // Each row becomes an answer with its field attached, split at the second Id column.
            var properties = _context.Query<HealthProperty, HealthField, HealthProperty>(SelectPropertiesQuery,
                (property, field) =>
                {
                    property.HealthField = field;
                    return property;
                }, new { healthIds = list.Select(d => d.Id).ToList() }, "Id").ToList();

            foreach (var declaration in list)
            {
                // Each declaration gets a new list, which is empty when it has no answers. For
                // example, ids 3 and 7 with answers for 3 only leave 7 with an empty list.
                declaration.HealthPropertiesList = properties.Where(p => p.HealthId == declaration.Id).ToList();
            }
            return list;
        }
    }
}
