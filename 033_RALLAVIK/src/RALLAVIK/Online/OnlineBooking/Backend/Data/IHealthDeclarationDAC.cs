using Rallavik.Online.OnlineBooking.Model.Health;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    /// <summary>
    /// Reads and saves patient health declarations.
    /// </summary>
    internal interface IHealthDeclarationDAC
    {
        /// <summary>
        /// Returns the most recent health declaration of the patient.
        /// </summary>
        HealthDeclaration GetLatest(int patientId);

        /// <summary>
        /// Saves a new HealthDeclaration in the database
        /// </summary>
        /// <remarks>
        /// Assumes that the HealthDeclaration.EmployeeResponsible is set
        /// </remarks>
        void SaveDeclaration(HealthDeclaration result);

        /// <summary>
        /// Gets the default HealthDeclaration for the database
        /// </summary>
        /// <returns>The default HealthDeclaration</returns>
        HealthDeclaration GetDefaultDeclaration();
    }
}
