/*
 * Reads invoicing details for one business by id. Organization number, OCR number, cost center and
 * license id come from MainActor joined to BusinessActor.
 */
using Rallavik.Online.OnlineBooking.Model.Invoices;
using System.Linq;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class BusinessInvoiceDataRepository : RepositoryBase<BusinessInvoiceData, int>, IBusinessInvoiceDataRepository
    {
        public BusinessInvoiceDataRepository(IDbContext context) : base(context)
        { }

        public override BusinessInvoiceData FindById(int id)
        {
            var sql = "SELECT main.ActorID AS Id,\r\n" +
                      "       OrgNo AS OrganizationNumber,\r\n" +
                      "       OCRID AS OcrNumber,\r\n" +
                      "       CostCenter AS CostCenter,\r\n" +
                      "       BusinessLicenseID AS BusinessLicenseId   \r\n" +
                      "FROM MainActor main\r\n" +
                      "     INNER JOIN BusinessActor ON BusinessActor.ActorID = main.ActorID\r\n" +
                      "WHERE main.ActorID = @BusinessId";
            // Because of the inner join, an actor without a BusinessActor row gives null, exactly
            // as an unknown id does.
            return _context.Query<BusinessInvoiceData>(sql, new { BusinessId = id }).FirstOrDefault();
        }
    }
}
