/*
 * Asks for the cost estimates of one patient at one business; neither value has a default.
 */
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Commands
{
    public class GetPatientCostEstimateRequest : Request
    {
        public PersonalIdentification Patient { get; set; }
        public BusinessIdentifier Business { get; set; }
    }
}
