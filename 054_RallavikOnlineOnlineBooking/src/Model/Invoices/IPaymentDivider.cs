/*
 * Builds a Payment from an Invoice, either final with two journal row ids or partial by amount.
 */
namespace Rallavik.Online.OnlineBooking.Model.Invoices
{
    public interface IPaymentDivider
    {
        Payment CreateFinalPayment(Invoice toPay, int paymentJournalRowId, int treatmentJournalRowId);
        Payment CreatePartialPayment(Invoice toPay, decimal amountToPay);
    }
}
