/*
 * Reads and replaces a health record's medication uses, each mapped together with its Medicament
 * row. Reads join UseOfMedicament to Medicament and split the columns into a UseOfMedicament and a
 * Medication, which is set as its Medication property. The replace method deletes every row for a
 * health ID and then inserts the given list.
 */
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Model.Health;
using System.Linq;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class UseOfMedicamentRepository : RepositoryBase<UseOfMedicament, int>, IUseOfMedicamentRepository
    {
        #region Queries
        /// <summary>
        /// Two columns are aliased Id. UseOfMedicamentID fills the outer record, and MedicamentID,
        /// where the split at Id begins, fills the Medication.
        /// </summary>
        private const string _selectQuery = @"
            SELECT 
	            UseOfMedicamentID AS Id,
	            Health_ID AS HealthId,
	            Notes,
	            MedicamentID AS Id,
	            MedicamentName AS Name,
	            Active AS IsActive
            FROM UseOfMedicament U JOIN Medicament M ON U.Medicament_ID=M.MedicamentID
            WHERE UseOfMedicamentID=@Id";

        private const string _selectAllMedications = @"
            SELECT 
	            UseOfMedicamentID AS Id,
	            Health_ID AS HealthId,
	            Notes,
	            MedicamentID AS Id,
	            MedicamentName AS Name,
	            Active AS IsActive
            FROM UseOfMedicament U JOIN Medicament M ON U.Medicament_ID=M.MedicamentID
            WHERE Health_ID=@Id";

        private const string _insertNewMedication = @"
             INSERT INTO [dbo].[UseOfMedicament]
           ([Health_ID]
           ,[Medicament_ID]
           ,[Notes])
     VALUES
           (@HealthId
           ,@MedicationId
           ,@Notes)";




        #endregion
        public UseOfMedicamentRepository(IDbContext context)
            : base(context)
        {

        }

        /// <summary>
        /// Returns null when no row has this ID or when its medicament is missing from the join.
        /// </summary>
        public override UseOfMedicament FindById(int id)
        {
            return _context.Query<UseOfMedicament, Medication, UseOfMedicament>(
                _selectQuery,
                (useOfMedicament, medication) =>
            {
                useOfMedicament.Medication = medication;
                return useOfMedicament;
            },
            new { Id = id },
            "Id")
            .FirstOrDefault();
        }

        public IEnumerable<UseOfMedicament> GetAllByHealthId(int healthId)
        {
            return _context.Query<UseOfMedicament, Medication, UseOfMedicament>(
               _selectAllMedications,
               (useOfMedicament, medication) =>
               {
                   useOfMedicament.Medication = medication;
                   return useOfMedicament;
               },
               new { Id = healthId },
               "Id");
        }

        public void DeleteAndInsertNewMedications(IEnumerable<UseOfMedicament> medications, int healthDeclarationId)
        {
            // Each inserted row uses the item's own HealthId, not healthDeclarationId, so the
            // items must already carry the ID being cleared. The projection is lazy and is
            // evaluated once by Any and again by Execute.
            var dtos = medications.Select(x => new { x.HealthId, MedicamentId = x.MedicationId, x.Notes });

            _context.Execute("DELETE UseOfMedicament WHERE Health_ID=@Id", new { Id = healthDeclarationId });

            if (dtos.Any())
            {
                // Passing the sequence runs the insert once per element. The delete and the insert
                // are separate calls, so a failed insert leaves the earlier delete in place.
                _context.Execute("INSERT INTO UseOfMedicament (Health_ID,Medicament_ID,Notes) VALUES (@HealthId, @MedicamentId, @Notes)", dtos);
            }
        }
    }
}
