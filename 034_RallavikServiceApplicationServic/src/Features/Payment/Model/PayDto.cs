/*
 * Input for a card transaction: terminal settings, amount, payment or refund kind, and the initial
 * receipt id, which is passed on as the device's initialTransactionId.
 */
using Rallavik.Service.ApplicationServices.Features.PayTerminals;

namespace Rallavik.Service.ApplicationServices.Features.Payment.Model;

public class PayDto
{
    public PayTerminalSettings Settings { get; set; }
    public decimal Amount { get; set; }
    public TransactionTypeEnum TransactionType { get; set; }
    public int InitialReceiptId { get; set; }
}
