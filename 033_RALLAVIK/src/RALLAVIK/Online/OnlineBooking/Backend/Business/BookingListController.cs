/*
 * Lists bookings that match the given criteria. Each call opens a SQL connection from the
 * inherited connection string, wraps it in a DbContext and hands the query to a repository created
 * by RepositoryFactory.
 */
using System.Collections.Generic;
using System.Data.SqlClient;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public class BookingListController : BaseController
    {
        public BookingListController(ConnectionString connectionString) : base(connectionString)
        {
        }

        public IEnumerable<BookingSearchResult> ListBookings(BookingSearchCriteria criteria)
        {
            // Both objects are created for each call and disposed when the method returns, the
            // context before the connection.
            using (var connection = new SqlConnection(ConnectionString.ToString()))
            using (var dbContext = new DbContext(connection))
            {
                var repository = RepositoryFactory.CreateBookingListRepository(dbContext);

                return repository.ListBookings(criteria);
            }
        }
    }
}
