/*
 * Factory for TransactionScope objects that use the longest allowed timeout, at either read
 * committed or repeatable read isolation. With TransactionScopeOption.Required, a scope joins an
 * ambient transaction when one exists, and nesting a scope whose isolation level differs from the
 * ambient one throws.
 */
using System.Transactions;

namespace Rallavik.Online.OnlineBooking.Backend.Helpers
{
    public static class TransactionScopeHelper
    {
        public static TransactionScope CreateScope()
        {
            var transactionOptions = new TransactionOptions
            {
                IsolationLevel = IsolationLevel.ReadCommitted,
                Timeout = TransactionManager.MaximumTimeout
            };
            return new TransactionScope(TransactionScopeOption.Required, transactionOptions);
        }

        /// <summary>
        /// Repeatable read keeps rows already read locked until the transaction ends, so rereading
        /// them inside the scope returns the same values.
        /// </summary>
        public static TransactionScope CreateRepeatableReadScope()
        {
            var transactionOptions = new TransactionOptions
            {
                IsolationLevel = IsolationLevel.RepeatableRead,
                Timeout = TransactionManager.MaximumTimeout,
            };
            return new TransactionScope(TransactionScopeOption.Required, transactionOptions);
        }


    }
}
