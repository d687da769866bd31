/*
 * Health property repository returning the properties used to start a new declaration for a
 * patient.
 */
using Rallavik.Online.OnlineBooking.Model.Health;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface IHealthPropertyRepository : IRepository<HealthProperty, int> {
        IEnumerable<HealthProperty> GetPropertiesForNewDeclaration(int patientId);
    }
}
