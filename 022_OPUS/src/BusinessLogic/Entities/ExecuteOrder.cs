/*
 * Carries a message for reception and a list of ghost bookings, which starts empty rather than
 * null.
 */
using System.Collections.Generic;

namespace OPUS.BusinessLogic.Entities
{
    public class ExecuteOrder
    {
        public string MessageForReception { get; set; }
        public List<GhostBooking> GhostBookings { get; set; }

        public ExecuteOrder()
        {
            GhostBookings = new List<GhostBooking>();
        }
    }
}
