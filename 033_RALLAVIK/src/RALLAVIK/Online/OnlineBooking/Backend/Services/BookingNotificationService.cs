/*
 * Reads and writes booking notification rows in a SQL Server database. Every method opens its own
 * SqlConnection from the stored connection string, wraps it in an ORMDbContext, asks
 * RepositoryFactory for a booking notification repository on that context and makes one call. The
 * context and the connection are both disposed when the method returns, so nothing is shared
 * between calls except the connection string.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using Rallavik.Online.OnlineBooking.Enums;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    public class BookingNotificationService : IBookingNotificationService
    {
        /// <summary>
        /// Required; the constructor rejects null with ArgumentNullException, so every method can
        /// call ToString on it.
        /// </summary>
        private readonly ConnectionString _connectionString;

        public BookingNotificationService(ConnectionString connectionString)
        {
            _connectionString = connectionString ?? throw new ArgumentNullException(nameof(connectionString));
        }

        /// <summary>
        /// The nested usings dispose the context first, then the connection, even if the repository
        /// call throws.
        /// </summary>
        public IEnumerable<BookingNotification> GetAllBookingNotifications()
        {
            using (var connection = new SqlConnection(_connectionString.ToString()))
            using (var context = new ORMDbContext(connection))
            {
                return RepositoryFactory.CreateBookingNotificationRepository(context).GetAll();
            }
        }

        public BookingNotification GetBookingNotificationById(int id)
        {
            using (var connection = new SqlConnection(_connectionString.ToString()))
            using (var context = new ORMDbContext(connection))
            {
                return RepositoryFactory.CreateBookingNotificationRepository(context).FindById(id);
            }
        }

        /// <summary>
        /// Fetches only the notifications whose ids are in the given sequence, in one repository
        /// call.
        /// </summary>
        public IEnumerable<BookingNotification> GetWhereIdIn(IEnumerable<int> ids)
        {
            using (var connection = new SqlConnection(_connectionString.ToString()))
            using (var context = new ORMDbContext(connection))
            {
                return RepositoryFactory.CreateBookingNotificationRepository(context).GetWhereIdIn(ids);
            }
        }

        /// <summary>
        /// The permission type is passed unchanged to the repository's consent query; this service
        /// adds no filtering of its own.
        /// </summary>
        public IEnumerable<BookingNotification> GetNotificationsToSynchronizeWhereClinicHasGrantedConsent(ClinicApiPermissionType permissionType)
        {
            using (var connection = new SqlConnection(_connectionString.ToString()))
            using (var context = new ORMDbContext(connection))
            {
                return RepositoryFactory.CreateBookingNotificationRepository(context).GetNotificationsWhereClinicHasConsentedTo(permissionType);
            }
        }

        public void AddNewBookingNotification(BookingNotification newBookingNotification)
        {
            using (var connection = new SqlConnection(_connectionString.ToString()))
            using (var context = new ORMDbContext(connection))
            {
                RepositoryFactory.CreateBookingNotificationRepository(context).Add(newBookingNotification);
            }
        }

        public void UpdateBookingNotification(BookingNotification bookingNotification)
        {
            using (var connection = new SqlConnection(_connectionString.ToString()))
            using (var context = new ORMDbContext(connection))
            {
                RepositoryFactory.CreateBookingNotificationRepository(context).Update(bookingNotification);
            }
        }

        /// <summary>
        /// Batch variant: the whole sequence goes to UpdateMany in one call on one connection,
        /// instead of one connection per item as calling UpdateBookingNotification in a loop would
        /// use.
        /// </summary>
        public void UpdateBookingNotifications(IEnumerable<BookingNotification> bookingNotifications)
        {
            using (var connection = new SqlConnection(_connectionString.ToString()))
            using (var context = new ORMDbContext(connection))
            {
                RepositoryFactory.CreateBookingNotificationRepository(context).UpdateMany(bookingNotifications);
            }
        }

        public void DeleteBookingNotification(BookingNotification bookingNotification)
        {
            using (var connection = new SqlConnection(_connectionString.ToString()))
            using (var context = new ORMDbContext(connection))
            {
                RepositoryFactory.CreateBookingNotificationRepository(context).Delete(bookingNotification);
            }
        }

        /// <summary>
        /// Same batching for deletion via DeleteMany; takes a List rather than any IEnumerable.
        /// </summary>
        public void DeleteBookingNotifications(List<BookingNotification> bookingNotifications)
        {
            using (var connection = new SqlConnection(_connectionString.ToString()))
            using (var context = new ORMDbContext(connection))
            {
                RepositoryFactory.CreateBookingNotificationRepository(context).DeleteMany(bookingNotifications);
            }
        }
    }
}
