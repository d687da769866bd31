/*
 * Cost estimate repository that adds lookups of a patient's estimates, in one form narrowed to a
 * single business id.
 */
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface ICostEstimateRepository : IRepository<CostEstimate, int> {
        IEnumerable<CostEstimate> GetPatientCostEstimate(int patientId);
        IEnumerable<CostEstimate> GetPatientCostEstimate(int patientId, int businessId);
    }
}
