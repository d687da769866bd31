/*
 * Keeps the list of medications in the Medicament table, mapping MedicamentID, MedicamentName and
 * Active onto Medication's Id, Name and IsActive. FindById and GetAll share one select, with
 * FindById adding a WHERE on the id. Two checks let callers test a name or a patient link before
 * writing.
 */
using System.Collections.Generic;
using System.Linq;
using Rallavik.Online.OnlineBooking.Model.Health;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class MedicationsRepository : RepositoryBase<Medication, int>, IMedicationsRepository
    {
        private const string _getAllMedicationsQuery = @"
            SELECT
	            MedicamentID AS Id, 
	            MedicamentName AS Name,  
                Active AS IsActive
            FROM Medicament";

        private const string _insertMedicationQuery = @"
            INSERT INTO Medicament(MedicamentName, Active) VALUES(@Name, @IsActive);
            SELECT CAST(SCOPE_IDENTITY() as int)";

        private const string _updateMedicationQuery = @"
            UPDATE Medicament
            SET MedicamentName = @Name, Active = @IsActive
            WHERE MedicamentID = @Id";

        private const string _deleteMedicationQuery = @"DELETE FROM Medicament WHERE MedicamentID = @Id";

        private const string _isMedicationLinkedToAnyPatientQuery = @"SELECT UseOfMedicamentID FROM UseOfMedicament WHERE Medicament_ID=@Id";

        private const string _isMedicationNameUniqueQuery = "SELECT MedicamentID FROM Medicament WHERE MedicamentName=@Name";

        public MedicationsRepository(IDbContext context)
            : base(context)
        { }

        public override Medication FindById(int id)
        {
            string query = string.Format("{0} WHERE MedicamentID=@Id", _getAllMedicationsQuery);
            return _context.Query<Medication>(query, new { Id = id }).FirstOrDefault();
        }

        public override IEnumerable<Medication> GetAll()
        {
            return _context.Query<Medication>(_getAllMedicationsQuery);
        }

        public override void Add(Medication medication)
        {
            // The insert batch returns SCOPE_IDENTITY, and the new id is written back onto the
            // passed object. The id becomes 0 if no value is returned.
            var medicationId = _context.Query<int>(_insertMedicationQuery, medication).FirstOrDefault();
            medication.Id = medicationId;
        }

        public override void Update(Medication medication)
        {
            _context.Query<int>(_updateMedicationQuery, medication);
        }

        public override void Delete(Medication medication)
        {
            _context.Query<int>(_deleteMedicationQuery, medication);
        }

        public bool IsMedicationLinkedToAnyPatient(Medication medication)
        {
            // True when at least one UseOfMedicament row references this medication's Id.
            return _context.Query<int>(_isMedicationLinkedToAnyPatientQuery, medication).Any();
        }

        public bool IsMedicationNameUnique(string medicationName)
        {
            // Compares against every row, including the medication's own, so saving an existing
            // record under its unchanged name reports it as not unique. Name matching follows the
            // database's collation.
            return !_context.Query<int>(_isMedicationNameUniqueQuery, new { Name = medicationName }).Any();
        }
    }
}
