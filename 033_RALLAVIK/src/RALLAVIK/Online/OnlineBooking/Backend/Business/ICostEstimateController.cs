/*
 * Contract returning finished cost estimates for one person, with a business id that may be null.
 */
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Business {
    public interface ICostEstimateController {
        IEnumerable<CostEstimate> GetFinishedCostEstimates(PersonalIdentification personalNumber, int? businessId);
    }
}
