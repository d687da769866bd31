/*
 * Data-access contract for int-keyed payments. It adds retrieval of an invoice's payments and the
 * recording of a final payment.
 */
using System.Data.SqlTypes;
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Model.Invoices;
using Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface IPaymentRepository : IRepository<Payment, int>
    {
        /// <summary>
        /// Takes the whole Invoice rather than its id.
        /// </summary>
        IEnumerable<Payment> GetPayments(Invoice invoice);

        void MakeFinalPayment(Payment payment);
    }
}
