using Rallavik.Online.Infrastructure.Api;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using System;
using System.Threading.Tasks;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    /// <summary>
    /// Contract for RALLAVIK Travel to synchronize bookings with HelseNorge.
    /// </summary>
    public interface IHelseNorgeBookingNotificationService
    {
        /// <summary>
        /// Adds a booking in HelseNorge.
        /// </summary>
        /// <param name="newBookingNotification">A booking to add to HelseNorge.</param>
        /// <param name="databaseId">The RALLAVIK database ID.</param>        
        Task<ApiResponse> SynchronizeBookingAsync(BookingNotification newBookingNotification, Guid databaseId);
    }
}
