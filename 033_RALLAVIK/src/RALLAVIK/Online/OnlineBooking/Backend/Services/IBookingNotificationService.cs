using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;
using System.Linq;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    /// <summary>
    /// Provides methods to manage <see cref="BookingNotification" />.
    /// </summary>
    public interface IBookingNotificationService
    {
        /// <summary>
        /// Gets all booking notifications.
        /// </summary>
        /// <returns>List of booking notification.</returns>
        IEnumerable<BookingNotification> GetAllBookingNotifications();

        /// <summary>
        /// Gets booking notification with provided identifier.
        /// </summary>
        /// <param name="id">Booking notification identifier.</param>
        /// <returns>Booking notification if found; otherwise null.</returns>
        BookingNotification GetBookingNotificationById(int id);

        /// <summary>
        /// Gets booking notification with given ids.
        /// </summary>
        /// <param name="ids">Booking notification identifiers.</param>
        /// <returns>List of booking notification.</returns>
        IEnumerable<BookingNotification> GetWhereIdIn(IEnumerable<int> ids);

        /// <summary>
        /// Gets the booking notification to synchronize with HelseNorge.
        /// Only bookings from clinics where consent is granted OR bookings where database does not support per-clinic permission are retrieved.
        /// </summary>
        /// <returns>List of booking notification.</returns>
        IEnumerable<BookingNotification> GetNotificationsToSynchronizeWhereClinicHasGrantedConsent(ClinicApiPermissionType permissionType);
        
        /// <summary>
        /// Adds a new booking notification.
        /// </summary>
        /// <param name="bookingNotification">Booking notification to be added.</param>
        void AddNewBookingNotification(BookingNotification bookingNotification);

        /// <summary>
        /// Updates a booking notification.
        /// </summary>
        /// <param name="bookingNotification">Booking notification to be updated.</param>
        void UpdateBookingNotification(BookingNotification bookingNotification);

        /// <summary>
        /// Update a list of booking notifications.
        /// </summary>
        /// <param name="bookingNotifications">List of booking notification to be updated.</param>
        void UpdateBookingNotifications(IEnumerable<BookingNotification> bookingNotifications);

        /// <summary>
        /// Deletes booking notification.
        /// </summary>
        /// <param name="bookingNotification">Booking notification to be deleted.</param>
        void DeleteBookingNotification(BookingNotification bookingNotification);

        /// <summary>
        /// Deletes booking notifications.
        /// </summary>
        /// <param name="bookingNotifications">A list of booking notifications to be deleted.</param>
         void DeleteBookingNotifications(List<BookingNotification> bookingNotifications);
    }
}
