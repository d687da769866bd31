/*
 * Reads and records invoice payments as rows in the Payments table through the shared database
 * context. GetPayments returns payment rows linked to the invoice's journal entries with code
 * 2200. MakeFinalPayment writes one row per transfer, then a closing row for the payment's own
 * journal entry.
 */
using Rallavik.Online.OnlineBooking.Model.Invoices;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    using System.Collections.Generic;

    using log4net;


    using Invoice = Rallavik.Online.OnlineBooking.Model.Invoices.Invoice;
    using Payment = Rallavik.Online.OnlineBooking.Model.Invoices.Payment;
    public sealed class PaymentRepository:RepositoryBase<Payment,int>,IPaymentRepository
    {
        public PaymentRepository(IDbContext context)
            :base(context)
        {
        }

        public IEnumerable<Payment> GetPayments(Invoice invoice)
        {
            return _context.Query<Payment>(GetPaymentsQuery,
                new { invoiceId = invoice.Id });
        }

        /// <summary>
        /// Each transfer row is booked against the paid record, with both trigger and payment id
        /// set to the payment's journal entry. A final row for that entry carries the negated paid
        /// amount and payment id 0. For example, transfers of 60 and 40 with PaidAmount 100 give
        /// rows of 60, 40 and -100.
        /// </summary>
        public void MakeFinalPayment(Payment payment)
        {
            foreach (var transfer in payment.Transfers)
            {
                _context.Execute(InsertPaymentCommand,
                    new
                    {
                        JournalId = transfer.PaidRecordId,
                        Hon = transfer.Amount,
                        TriggerId = payment.PaymentJournalEntryId,
                        PaymentId = payment.PaymentJournalEntryId
                    });
            }

            _context.Execute(InsertPaymentCommand,
                new
                {
                    JournalId = payment.PaymentJournalEntryId,
                    Hon = -payment.PaidAmount,
                    TriggerId = payment.PaymentJournalEntryId,
                    PaymentId = 0
                });
        }

        /// <summary>
        /// A payment row matches when the journal row is either its Journal_ID or its Trigger_ID,
        /// so the same payment row can appear once for each link.
        /// </summary>
        private const string GetPaymentsQuery = @"
            SELECT
                ID, Payments.*
            FROM
                Journal
                JOIN
                    Payments on (Journal.ID = Payments.Journal_ID 
                        OR Journal.ID = Payments.Trigger_ID)
            WHERE
                FaktID = @invoiceId
                AND
                    kode = 2200;
            ";

        /// <summary>
        /// The values are positional, so the parameter order must follow the Payments column order;
        /// the fifth column is always written as 0.
        /// </summary>
        private const string InsertPaymentCommand = @"
            INSERT INTO
                Payments
            VALUES (@JournalId, @Hon, @TriggerId, @PaymentId, 0)
            ";
    }
}
