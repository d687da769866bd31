using Rallavik.Online.OnlineBooking.Model.Health;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    /// <summary>
    /// Data access for medications keyed by int, with checks run before delete and before naming.
    /// </summary>
    public interface IMedicationsRepository : IRepository<Medication, int>
    {
        /// <summary>
        /// Checks if the medication can be deleted without breaking all patients medical profiles
        /// </summary>
        /// <param name="medication">The medication</param>
        /// <returns>True if the medication is linked to any patient, false if not</returns>
        bool IsMedicationLinkedToAnyPatient(Medication medication);

        /// <summary>
        /// Checks if the medication name is unique
        /// </summary>
        /// <param name="medicationName">The name of the medication</param>
        /// <returns>True if the name is unique, false if not</returns>
        bool IsMedicationNameUnique(string medicationName);
    }
}
