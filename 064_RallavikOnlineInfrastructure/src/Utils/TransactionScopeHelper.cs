/*
 * Creates transaction scopes that join the ambient transaction or start a new one, at
 * read-committed or repeatable-read isolation, with the largest timeout that TransactionManager
 * allows.
 */
using System.Transactions;

namespace Rallavik.Online.Infrastructure.Utils
{
    public static class TransactionScopeHelper
    {
        public static TransactionScope CreateReadCommittedTransactionScope()
        {
            var transactionOptions = new TransactionOptions
            {
                IsolationLevel = IsolationLevel.ReadCommitted,
                Timeout = TransactionManager.MaximumTimeout
            };
            // With an ambient transaction present, its isolation level must match the requested
            // one, or the TransactionScope constructor throws ArgumentException.
            return new TransactionScope(TransactionScopeOption.Required, transactionOptions);
        }

        public static TransactionScope CreateRepeatableReadScope()
        {
            var transactionOptions = new TransactionOptions
            {
                IsolationLevel = IsolationLevel.RepeatableRead,
                Timeout = TransactionManager.MaximumTimeout
            };
            return new TransactionScope(TransactionScopeOption.Required, transactionOptions);
        }
    }
}
