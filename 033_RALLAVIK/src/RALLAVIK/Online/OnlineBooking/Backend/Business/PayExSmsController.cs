/*
 * Opens a new SQL connection and context for each call and passes the work for one invoice to the
 * PayEx SMS repository, either reading its SMS record or marking it as clicked. The connection
 * string comes from BaseController.
 */
using Rallavik.Online.OnlineBooking.Backend.Authentication;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Model.PayEx;
using System.Data.SqlClient;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public sealed class PayExSmsController : BaseController, IPayExSmsController
    {
        public PayExSmsController(ConnectionString connectionString)
            : base(connectionString)
        { }

        public PayExSms GetPayExSms(int invoiceId)
        {
            using (SqlConnection connection = new SqlConnection(ConnectionString.ToString()))
            using (IDbContext context = new DbContext(connection))
            {
                return RepositoryFactory.CreatePayExSmsRepository(context).GetPayExSms(invoiceId);
            }
        }

        /// <summary>
        /// Records a click on the invoice's SMS; the repository stamps one row with the database
        /// server's current time.
        /// </summary>
        public void SetSmsClick(int invoiceId)
        {
            using (SqlConnection connection = new SqlConnection(ConnectionString.ToString()))
            using (IDbContext context = new DbContext(connection))
            {
                RepositoryFactory.CreatePayExSmsRepository(context).SetSmsClicked(invoiceId);
            }
        }
    }
}
