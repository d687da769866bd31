/*
 * Terminal operations that move money: reconciliation, and a payment or refund selected by
 * transaction type. Each returns a string and honours a cancellation token.
 */
using System.Threading;
using System.Threading.Tasks;

namespace Rallavik.Service.ApplicationServices.Features.PayTerminals;

public interface IPayTerminalDevice : IPayTerminalConnection
{
    Task<string> ReconciliationAsync(CancellationToken token);
    Task<string> PayAsync(decimal amount, TransactionTypeEnum transactionType, int initialTransactionId, CancellationToken token);
}
