using Dapper;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Model.Health;
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    /// <summary>
    /// Data access for medicament use rows linked to a health declaration.
    /// </summary>
    public interface IUseOfMedicamentRepository : IRepository<UseOfMedicament, int>
    {
        /// <summary>
        /// Gets all UseOfMedicament for a HealthDeclaration
        /// </summary>
        /// <param name="healthId">The id of the HealthDeclaration</param>
        IEnumerable<UseOfMedicament> GetAllByHealthId(int healthId);

        /// <summary>
        /// Deletes all medications for the health declaration with the id given, and then inserts new medications<br/>
        /// If the medications are null, then nothing is deleted, and nothing inserted
        /// </summary>
        /// <param name="medications">The medications for the patient</param>
        /// <param name="healthDeclarationId">the id of the health declaration</param>
        void DeleteAndInsertNewMedications(IEnumerable<UseOfMedicament> medications, int healthDeclarationId);
    }
}
