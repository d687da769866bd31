/*
 * Reverses the transaction that the last payment or refund kept in lastTransaction. ReverseLast
 * queues a worker that blocks on ReverseLastAsync and passes the result to fireSyncRequestResult.
 * The async method reuses one handler for up to four attempts while the terminal reports Busy.
 */
using System;
using QuaroLin.Handlers;
using System.Threading.Tasks;

namespace QuaroLin
{
    public partial class PAXTrmImp
    {
        public void ReverseLast()
        {
            Task.Factory.StartNew(doReverseLast);
        }

        private void doReverseLast()
        {
            var result = ReverseLastAsync().Result;
            fireSyncRequestResult(result);
        }

        /// <summary>Reverses the last transaction.</summary>
        /// <returns>The result of the reversal request.</returns>
        public async Task<ReversalRequestResult> ReverseLastAsync()
        {
            // OriginalTransaction is read once here, so every retry reverses the same transaction.
            ReversalRequestHandler handler = new ReversalRequestHandler
                                                { 
                                                    TerminalObj         = this,
                                                    OriginalTransaction = lastTransaction,
                                                    UICulture           = Config["UICulture"]
                                                };
            ReversalRequestResult result = new ReversalRequestResult();
            var num_attempts = 0;

            do
            {
                bool retryFlag = false;
                var requestTask = handler.ReversalRequestHandlerAsync();

                try
                {
                    var nexoResult = await requestTask;
                    result = nexoResult;

                    retryFlag = await IsRetryNeeded(result, ++num_attempts);
                    if (result.ResponseResult == NexoResponseResult.Success)
                    {
                        // A successful reversal clears lastTransaction, so a further ReverseLast
                        // builds its handler with a null OriginalTransaction until another payment
                        // or refund finishes.
                        lastTransaction = null;
                    }
                }
                catch (Exception ex)
                {
                    // An exception leaves retryFlag false and returns the previous or initial
                    // result.
                    logger.Debug($"Exception occurred while waiting for Reversal result: {ex.Message}");
                }

                if (retryFlag) continue;
                break;
            }while (true);
            return result;
        } // End of function body
    }
} // End namespace QuaroLin
