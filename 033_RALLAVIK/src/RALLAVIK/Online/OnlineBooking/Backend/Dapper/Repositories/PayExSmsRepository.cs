/*
 * Runs SQL through the context against PayEx SMS rows, looked up by invoice: one query reads a row
 * and one statement stamps a click time.
 */
using Rallavik.Online.OnlineBooking.Model.PayEx;
using System.Linq;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public sealed class PayExSmsRepository : RepositoryBase<PayExSms, int>, IPayExSmsRepository
    {
        private const string getSmsQuery = @"
SELECT PayExSmsId
	  ,InvoiceId
	  ,Subdomain
	  ,CId
      ,LastNotificationSent
      ,NotificationStatus
      ,NotificationCounter
	  ,LastSmsClicked
	  ,IsInCompletePage
      ,TransactionId
  FROM [PayExSms]
  WHERE [InvoiceId] = @InvoiceId
";

        /// <summary>
        /// Only one row per invoice is stamped: the one with the latest LastSmsClicked. SQL Server
        /// sorts NULLs last under DESC, so a row clicked before is chosen over one never clicked.
        /// </summary>
        private const string setSmsClicked = @"
UPDATE PayExSms
SET LastSmsClicked = GETDATE()
WHERE PAyExSmsId IN (SELECT TOP(1) PayExSmsId FROM PayExSms WHERE InvoiceId = @InvoiceId ORDER BY  LastSmsClicked DESC)
";

        public PayExSmsRepository(IDbContext context)
            : base(context)
        { }

        public PayExSms GetPayExSms(int invoiceId)
        {
            // Returns the first row the query yields, or null when the invoice has no row.
            return _context.Query<PayExSms>(getSmsQuery, new { InvoiceId = invoiceId })
                .FirstOrDefault();
        }

        public void SetSmsClicked(int invoiceId)
        {
            _context.Query(setSmsClicked, new { InvoiceId = invoiceId });
        }
    }
}
