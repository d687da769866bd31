/*
 * Holds the finished cost estimates for a patient; the sequence is null unless assigned.
 */
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public class GetPatientCostEstimateResponse : Response
    {
        public IEnumerable<CostEstimate> FinishedEstimates { get; set; }
    }
}
