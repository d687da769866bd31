/*
 * Repository for booking notification entities. It offers lookup, add, and update or delete singly
 * or in bulk. It also queries by a set of ids and by the API permission a clinic has consented to.
 */
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using Rallavik.Online.OnlineBooking.Enums;
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface IBookingNotificationRepository
    {
        IEnumerable<BookingNotification> GetAll();
        IEnumerable<BookingNotification> GetWhereIdIn(IEnumerable<int> ids);
        /// <summary>
        /// Returns the notifications whose clinic has consented to the given API permission type.
        /// </summary>
        IEnumerable<BookingNotification> GetNotificationsWhereClinicHasConsentedTo(ClinicApiPermissionType permissionType);
        BookingNotification FindById(int id);
        BookingNotification FindByIdStrict(int id);
        /// <summary>
        /// Add returns the new notification's int id.
        /// </summary>
        int Add(BookingNotification entity);
        void Update(BookingNotification entity);
        void UpdateMany(IEnumerable<BookingNotification> entitiesToUpdate);
        void Delete(BookingNotification entity);
        void DeleteMany(IEnumerable<BookingNotification> entitiesToDelete);
    }
}
