/*
 * Health field repository that adds bulk UpdateCave, listing of custom fields by type, counting by
 * name, and moving fields in or out of use.
 */
using Rallavik.Online.OnlineBooking.Model.Health;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface IHealthFieldRepository : IRepository<HealthField, int> {
        void UpdateCave(IEnumerable<HealthField> healthFields);
        IEnumerable<HealthField> GetAllCustomHealthFieldsByType(HealthFieldType type);
        int Count(string name);
        void MoveHealthFieldsToNotInUse(IEnumerable<int> healthFieldIds);
        /// <summary>
        /// Fields moved into use receive the given priority.
        /// </summary>
        void MoveHealthFieldsInUse(IEnumerable<int> healthFieldIds, int priority);
    }
}
