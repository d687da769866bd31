using Dapper;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    /// <summary>
    /// Writes journal rows for booking changes made online.
    /// </summary>
    public interface IJournalDAC
    {
        /// <summary>
        /// Journals the rescheduling of a booking.
        /// </summary>
        /// <param name="originalBooking">The original booking.</param>
        /// <param name="belsavelUserId">The ID of the BELSAVELUser.</param>
        void RegisterReschedule(Booking originalBooking, int belsavelUserId);

        /// <summary>
        /// Journals the cancellation of a booking.
        /// </summary>
        /// <param name="cancelledBooking">The cancelled booking.</param>
        /// <param name="belsavelUserId">The ID of the BELSAVELUser.</param>
        void RegisterCancellation(Booking cancelledBooking, int belsavelUserId);
    }
}
