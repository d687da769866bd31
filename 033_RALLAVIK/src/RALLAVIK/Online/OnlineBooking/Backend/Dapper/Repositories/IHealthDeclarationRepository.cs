/*
 * Health declaration repository with lookups of a patient's declarations and latest declaration,
 * and signing of a declaration by an employee.
 */
using Rallavik.Online.OnlineBooking.Model.Health;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface IHealthDeclarationRepository : IRepository<HealthDeclaration, int> {
        IEnumerable<HealthDeclaration> FindForPatient(int patientId);
        void SignHealthDeclaration(int healthId, int employeeId);
        HealthDeclaration GetLatestForPatient(int patientId);
    }
}
