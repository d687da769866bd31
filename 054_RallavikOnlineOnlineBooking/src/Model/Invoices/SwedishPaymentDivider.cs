/*
 * Settles an invoice in full: one transfer per invoiced item, where the transfer holds the patient
 * share, and negative shares are dropped. Partial payments always throw NotSupportedException.
 */
using System.Linq;

namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    public class SwedishPaymentDivider : IPaymentDivider
    {
        public Payment CreateFinalPayment(Invoice toPay, int paymentJournalRowId, int treatmentJournalRowId)
        {
            // Every transfer points at the same treatment journal row. This is a deferred LINQ
            // query, so each enumeration of Transfers builds new Transfer objects.
            var transfers = toPay.InvoicedItems.Select((item, transfer) => new Transfer()
            {
                PaymentRecordId = treatmentJournalRowId,
                PaidRecordId = item.Id,
                Amount = item.PatientShare
            });

            return new Payment()
            {
                PaymentJournalEntryId = paymentJournalRowId,
                PaidAmount = toPay.RemainingAmount,
                Transfers = transfers.Where(x => VerifyTransfer(x))
            };
        }

        public Payment CreatePartialPayment(Invoice toPay, decimal amountToPay)
        {
            throw new System.NotSupportedException("Only full payments are supported.");
        }

        private bool VerifyTransfer(Transfer item)
        {
            // Zero amounts pass, and only amounts below zero are rejected.
            if (item.Amount < 0)
            {
                return false;
            }
            return true;
        }
    }
}
