/*
 * Starts card detection, Continue, last-transaction status, terminal update and store-and-forward
 * clearing requests. Each public void method queues a pool task that blocks on its async
 * counterpart's Result and, when CallbackInterface is set, hands the result to
 * fireSyncRequestResult; the async methods can also be awaited directly. Card detection works on
 * the shared CurrentTransaction: it creates the transaction when absent, retries Busy replies
 * through IsRetryNeeded and drops the transaction after a Failure. The status, update and clearing
 * calls each build a one-off handler bound to this terminal, await it and report an exception's
 * message in ResponseContent.
 */
using System;
using System.Threading.Tasks;
using QuaroLin.Handlers;
using QuaroLin.Nexo;

namespace QuaroLin
{
    public partial class PAXTrmImp
    {
        /// <summary>Checks if a card is present in the reader and returns the brand.</summary>
        public void GetPaymentInstrument(Nexo.PaymentTypes type = Nexo.PaymentTypes.Normal)
        {
            logger.Debug($"GetPaymentIntrument({type}) Begin");
            
            
            // Currency comes from the configured default. The setup is stored in transactionSetup
            // and also captured by the lambda, so the worker uses this call's setup even if
            // another call replaces the field.
            var setup = new TransactionSetup{type=type, Currency  = Config["DefaultCurrency"]} ;
            transactionSetup = setup;

            //Start the Payment Instrument Thread
            Task.Factory.StartNew(() => doGetPaymentInstrument(setup));

           logger.Debug($"GetPaymentIntrument() End");
        }


        /// <summary>
        /// Unlike the type-only overload, this one uses the caller's setup as given; a null
        /// Currency is filled on the transaction from configuration later.
        /// </summary>
        public void GetPaymentInstrument(TransactionSetup setup )
        {
            logger.Debug($"GetPaymentIntrument({setup}) Begin");
            transactionSetup = setup;

            //Start the Payment Instrument Thread
            Task.Factory.StartNew(() => doGetPaymentInstrument(setup));

            logger.Debug($"GetPaymentIntrument() End");
        }

        /// <summary>
        /// Runs on a pool thread. Result blocks that thread until the whole retry sequence ends,
        /// and when CallbackInterface is not set the result is dropped.
        /// </summary>
        private void doGetPaymentInstrument(TransactionSetup setup)
        {
            var result = GetPaymentInstrumentAsync(setup).Result;
            if (CallbackInterface != null) fireSyncRequestResult(result);
        }

        /// <summary>
        /// Builds a transaction from setup only when none exists. An existing transaction keeps its
        /// own data, and setup then only passes its type to the inner overload, which uses the type
        /// only when it has to build a transaction.
        /// </summary>
        public async System.Threading.Tasks.Task<GetPaymentInstrumentResult> GetPaymentInstrumentAsync(TransactionSetup setup)
        {
            logger.Debug($"GetPaymentIntrumentAsync({setup}) Begin");
            if (CurrentTransaction == null)
            {
                CurrentTransaction = new PaymentTransaction(setup)
                {
                    TerminalObj = this,
                    ExpectSettlementData = ExpectSettlementData,
                    PaymentType = setup.type,
                    UICulture = Config["UICulture"]
                };
            }

            // The ?? only replaces null: an empty Currency string stays as it is.
            CurrentTransaction.Currency = CurrentTransaction.Currency ?? Config["DefaultCurrency"];

            var resultTask = GetPaymentInstrumentAsync(setup.type);
            var result = await resultTask;
            logger.Debug($"GetPaymentIntrumentAsync() End");
            return result;
        }

        public async System.Threading.Tasks.Task<GetPaymentInstrumentResult>
                                       GetPaymentInstrumentAsync(Nexo.PaymentTypes type = PaymentTypes.Normal)
        {
            logger.Debug($"GetPaymentIntrumentAsync({type}) Begin");
            // This default is returned when no attempt produces a result, for example when the
            // first await throws.
            GetPaymentInstrumentResult result = new GetPaymentInstrumentResult() { Brand="N/A"};
            
            if (CurrentTransaction == null)
            {
                CurrentTransaction = new PaymentTransaction( new TransactionSetup
                                                                         {
                                                                             type=type,
                                                                             Currency=DefaultCurrency
                                                                         })
                {
                    TerminalObj = this,
                    ExpectSettlementData = ExpectSettlementData,
                    UICulture = Config["UICulture"]
                };
            }
            var bRetry = false;
            int num_attempts = 0;
            // Each pass asks the transaction again. IsRetryNeeded returns true only for a Busy
            // Failure before the fourth attempt, so at most four attempts are made, one second
            // apart.
            do
            {
                bRetry = false;
                var resultTask = CurrentTransaction.GetPaymentInstrumentAsync();
                try
                {
                    var nexoResult = await resultTask;
                    result = nexoResult;
                    bRetry  = await IsRetryNeeded(result, ++num_attempts);
                }
                catch (Exception ex)
                {
                    // An exception leaves bRetry false and result as it was before this pass, so
                    // the loop ends with that earlier result.
                    logger.Debug($"Exception when waiting for card {ex.Message}");
                }
                // In a do-while, continue jumps to the condition, which is true here, so the
                // request is sent again.
                if (bRetry) continue;
                // A Failure drops the transaction, so the next card request or payment builds a
                // fresh one.
                if (result.Result == NexoResponseResult.Failure)
                {
                    CurrentTransaction = null;
                }

                break;
            }while (bRetry);
            logger.Debug($"GetPaymentIntrumentAsync() End");
            return result;
        }
        /// <summary>Make a Continue call on the current transaction. 
        /// An automatic Continue call is made after DATE is handled
        /// during a purchase. Other situations may arise where continue needs
        /// to be called</summary>
        public void Continue()
        {
            // Without a transaction nothing is queued and no result callback fires.
            if (CurrentTransaction != null)
            {
                // queue work item
                Task.Factory.StartNew(doContinue);
            }
        }

        private void doContinue()
        {
            var result = ContinueAsync().Result;
            if (CallbackInterface != null)
            {
                fireSyncRequestResult(result);
            }
        }
        public async System.Threading.Tasks.Task<NexoResponseResult> ContinueAsync()
        {
            // Reports Failure without contacting the terminal when no transaction exists.
            return CurrentTransaction!=null ? await CurrentTransaction.ContinueAsync() : NexoResponseResult.Failure;
        }

        public void GetLastTransactionResult()
        {
            Task.Factory.StartNew(doGetLastTransactionResult);
        }

        private void doGetLastTransactionResult()
        {
            var result = GetLastTransactionResultAsync().Result;
            if (CallbackInterface != null)
            {
                fireSyncRequestResult(result);
            }
        }

        public async System.Threading.Tasks.Task<TransactionStatusResult> GetLastTransactionResultAsync()
        {
             // A new handler is built for each call; it is not given CurrentTransaction.
             TransactionStatusRequestHandler handler = new TransactionStatusRequestHandler
                                                            {
                                                                TerminalObj = this,
                                                                UICulture = Config["UICulture"]
                                                            };
            TransactionStatusResult result = new TransactionStatusResult();
            var requestTask = handler.TransactionStatusRequestHandlerAsync();

            try
            {
                var nexoResult = await requestTask;
                result = nexoResult;
            }
            catch (Exception ex)
            {
                logger.Debug($"Exception when requesting status of last transaction");
                // On an exception the caller gets the initial result object with the exception
                // message in ResponseContent.
                result.ResponseContent = ex.Message;
            }
            return result;
        }


        /// <summary>
        /// UpdateTerminal
        /// 
        /// Implemented to support admin call from application. Terminal will perform a self-test, update parameters, 
        /// print a report and reboot.
        /// </summary>
        public void UpdateTerminal()
        {
            logger.Debug("UpdateTerminal() Begin");
            Task.Factory.StartNew(doUpdateTerminal);
            logger.Debug("UpdateTerminal() End");
        }


        /// <summary>
        /// This worker is public, unlike the others, so it can also be called directly; it then
        /// blocks the calling thread until the update request finishes.
        /// </summary>
        public void doUpdateTerminal()
        {
            var result = UpdateTerminalAsync().Result;
            if (CallbackInterface != null)
            {
                fireSyncRequestResult(result);
            }
        }

        public async System.Threading.Tasks.Task<UpdateTerminalRequestResult> UpdateTerminalAsync()
        {
            logger.Debug("UpdateTerminalAsync() Begin");
            UpdateTerminalRequestHandler handler = new UpdateTerminalRequestHandler
                                                        { 
                                                            TerminalObj = this
                                                        };
            UpdateTerminalRequestResult result = new UpdateTerminalRequestResult();
            var requestTask = handler.UpdateTerminalRequestHandlerAsync();

            try
            {
                var nexoResult = await requestTask;
                // Only ResponseResult is copied from the handler's result; the other fields of the
                // returned object keep their initial values.
                result.ResponseResult = nexoResult.ResponseResult;
            }
            catch (Exception ex)
            {
                logger.Debug($"Exception when requesting new parameters: {ex.Message}");
                result.ResponseContent = ex.Message;
            }
            logger.Debug("UpdateTerminalAsync() End");
            return result;
        }

        /// <summary>
        /// Erases the Store and Forward queue
        /// </summary>
        public void ClearSnF()
        {
            Task.Factory.StartNew(doClearSnFAsync);
        }

        /// <summary>
        /// Blocks a pool thread on ClearSnFAsync, then reports the result through the callback
        /// interface if one is set.
        /// </summary>
        private void doClearSnFAsync()
        {
            var result = ClearSnFAsync().Result;
            if (CallbackInterface != null)
            {
                fireSyncRequestResult(result);
            }
        }
        public async System.Threading.Tasks.Task<ClearSnFRequestResult> ClearSnFAsync()
        {
            ClearSnFRequestHandler handler = new ClearSnFRequestHandler
                                                 {
                                                     TerminalObj = this
                                                 };
            ClearSnFRequestResult result = new ClearSnFRequestResult();
            var requestTask = handler.ClearSnFRequestHandlerAsync();

            try
            {
                var nexoResult = await requestTask;
                // The as cast yields null when the handler returns some other result type, and
                // that null is then returned.
                result = nexoResult as ClearSnFRequestResult;
            }
            catch (Exception ex)
            {
                logger.Debug($"Exception when requesting clear of S&F: {ex.Message}");
                // Runs only when the await throws, so result is still the object created before
                // the request.
                result.ResponseContent = ex.Message;
            }
            return result;
        }
    }
} // End namespace QuaroLin
