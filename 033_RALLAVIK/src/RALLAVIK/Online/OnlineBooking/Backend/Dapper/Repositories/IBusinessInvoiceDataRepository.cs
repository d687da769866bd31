/*
 * Declares the int-keyed repository for business invoice data, adding no members.
 */
using Rallavik.Online.OnlineBooking.Model.Invoices;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public interface IBusinessInvoiceDataRepository : IRepository<BusinessInvoiceData, int>
    {
    }
}
