/*
 * Starts payments and refunds on the shared CurrentTransaction. handleAmount creates that
 * transaction from a TransactionSetup, or updates the existing one, and settles its currency; each
 * caller then sets PaymentType. The fire-and-forget methods queue a worker that rebuilds a setup
 * from CurrentTransaction and calls an async method. That method calls handleAmount again, starts
 * the transaction with StartAsync and repeats it on Busy for up to four attempts. When the loop
 * ends, CurrentTransaction is cleared and the result's OriginalTransaction is kept in
 * lastTransaction for ReverseLast; workers hand the result to fireSyncRequestResult when a
 * callback interface is set.
 */
using System;
using System.Threading.Tasks;
using System.Diagnostics;
using QuaroLin.Nexo;
using System.Threading;

namespace QuaroLin
{
    public partial class PAXTrmImp
    {
        /// <summary>
        /// Sets up payment infroamtion by copying TransactionSetup data and
        /// environment information into the CurrentTransaction object.
        /// </summary>
        public void Payment(TransactionSetup setup)
        {
            logger.Debug($"Payment( {setup}) Begin");

            // Must run before the next line, which dereferences the CurrentTransaction that
            // handleAmount guarantees exists.
            handleAmount(setup);
            
            CurrentTransaction.PaymentType = setup.type;
            // doPayment reads amount, cashback, currency and type back from CurrentTransaction
            // when it runs, not from setup.
            Task.Factory.StartNew(doPayment);      // queue work item

            logger.Debug("Payment() End");
        }

        /// <summary>
        /// Sets up payment infroamtion by copying TransactionSetup data and
        /// environment information into the CurrentTransaction object.
        /// </summary>
        public void Payment(Decimal amount, Decimal CashbackAmount = 0.0M, String currency = "")
        {
            // A null or empty currency falls back to the configured default, for example NOK when
            // UICulture is nb-NO.
            if (String.IsNullOrEmpty(currency))
            {
                currency = Config["DefaultCurrency"];
            }
            
            logger.Debug($"Payment( {amount}, {CashbackAmount}, {currency}) Begin");
            handleAmount(new TransactionSetup { Amount = amount, CashBack = CashbackAmount, Currency = currency });
            
            // This overload always pays with the Normal payment type.
            CurrentTransaction.PaymentType = Nexo.PaymentTypes.Normal;
            Task.Factory.StartNew(doPayment);      // queue work item

            logger.Debug("Payment() End");
        }

        /// <summary>Prepare and create an outgoing message to the transaction terminalvia the adapter's HTTP POST 
        /// </summary>
        private void doPayment()
        {
            // The rebuilt setup carries the same values back into PaymentAsync, whose handleAmount
            // call updates the transaction with them again.
            var result = PaymentAsync(new TransactionSetup { Amount = CurrentTransaction.Amount,
                                      CashBack = CurrentTransaction.CashbackAmount,
                                            Currency = CurrentTransaction.Currency,
                                            type = CurrentTransaction.PaymentType }).Result;

            if (CallbackInterface != null)
                fireSyncRequestResult(result);
        }

        /// <summary>
        /// Awaitable payment: it updates or creates CurrentTransaction from the arguments and
        /// forces the Normal type.
        /// </summary>
        public async Task<PaymentRequestResult> PaymentAsync(Decimal amount, 
                                                       Decimal CashbackAmount = 0.0M, 
                                                             String currency = "")
        {
            if (String.IsNullOrEmpty(currency))
            {
                currency = Config["DefaultCurrency"];
            }

            logger.Debug($"PaymentAsync( {amount}, {CashbackAmount}, {currency}) Begin");
           
            handleAmount(new TransactionSetup { Amount = amount, CashBack = CashbackAmount, Currency = currency});

            CurrentTransaction.PaymentType = Nexo.PaymentTypes.Normal;

            PaymentRequestResult result = new PaymentRequestResult();
            var num_attempts = 0;

            do
            {
                // Declared inside the loop so every attempt starts without a retry; an exception
                // leaves it false and ends the loop.
                bool retryFlag = false;

                // StartAsync is called again on the same transaction object for each attempt.
                var presult = CurrentTransaction.StartAsync();

                try
                {
                    var nexoResult = await presult;
                    result = nexoResult;
                    // The pre-increment counts this attempt: attempts 1 to 3 that return Busy are
                    // retried after one second, and the fourth is returned.
                    retryFlag = await IsRetryNeeded(result, ++num_attempts);
                }
                catch (Exception ex)
                {
                    logger.Debug($"Exception occurred while waiting for Payment: {ex.Message}");
                }

                if (retryFlag) continue;
                // Reached on every final outcome (success, non-Busy failure, fourth Busy or
                // exception), so the next payment starts from a freshly created transaction.
                CurrentTransaction = null;
                // Overwritten on every outcome. After an exception the value comes from the
                // previous attempt's result, or from the initial result object.
                lastTransaction = result.OriginalTransaction;
                break;
            }while (true);

            logger.Debug($"PaymentAsync() End");
            return result;
        } // End of Thread body

        /// <summary>
        /// Unlike the amount overload, this one takes the payment type from setup.type.
        /// </summary>
        public async Task<PaymentRequestResult> PaymentAsync(TransactionSetup setup)
        {
            logger.Debug($"PaymentAsync( {setup}) Begin");

            handleAmount(setup);
            CurrentTransaction.PaymentType = setup.type;

            PaymentRequestResult result = new PaymentRequestResult();
            var num_attempts = 0;

            do
            {
                bool retryFlag = false;

                var presult = CurrentTransaction.StartAsync();

                try
                {
                    var nexoResult = await presult;
                    result = nexoResult;
                    retryFlag = await IsRetryNeeded(result, ++num_attempts);
                }
                catch (Exception ex)
                {
                    logger.Debug($"Exception occurred while waiting for Payment: {ex.Message}");
                }

                if (retryFlag) continue;
                // Same end-of-loop rule as the amount overload: the transaction is dropped and
                // lastTransaction is replaced whatever the result.
                CurrentTransaction = null;
                lastTransaction = result.OriginalTransaction;
                break;
            }while (true);
            logger.Debug("PaymentAsync() End");
            return result;
        } // End of Thread body

        /// <summary>Prepare and create an outgoing message to the terminalvia the adapter's HTTP POST 
        /// </summary>
        public void Refund(Decimal amount, String reference = "", String currency ="")
        {
            if (String.IsNullOrEmpty(currency))
            {
                currency = Config["DefaultCurrency"];
            }

            logger.Debug($"Refund( {amount}, {reference}, {currency}) Begin");

            // The reference travels as APMReference, and the type is Refund both in the setup and
            // on the transaction.
            handleAmount(new TransactionSetup 
                   { 
                       Amount = amount, 
                       APMReference = reference, 
                       Currency = currency, 
                       type = Nexo.PaymentTypes.Refund
                   });
            
            CurrentTransaction.PaymentType = Nexo.PaymentTypes.Refund;
            // doRefund reads amount, reference and currency back from CurrentTransaction when it
            // runs.
            Task.Factory.StartNew(doRefund);      // queue work item
        }   
        
        public void Refund(TransactionSetup setup)
        {
            logger.Debug($"Refund( {setup}) Begin");

            // Writes Refund into the caller's own setup object before it is applied.
            setup.type = Nexo.PaymentTypes.Refund;
            handleAmount(setup);
        
            CurrentTransaction.PaymentType = setup.type;
         
            Task.Factory.StartNew(doRefund);      // queue work item
        }

        /// <summary>
        /// Always goes through the amount overload of RefundAsync. It passes the transaction's
        /// OmniTransactionReference as the reference, which RefundAsync puts into APMReference of a
        /// new setup.
        /// </summary>
        private void doRefund()
        {
            var refundResult = RefundAsync(CurrentTransaction.Amount,
                                           CurrentTransaction.OmniTransactionReference,
                                           CurrentTransaction.Currency).Result;

            if (CallbackInterface != null)
                fireSyncRequestResult(refundResult);
        }

        public async Task<PaymentRequestResult> RefundAsync(Decimal amount, String reference = "", String currency="")
        {
            if (String.IsNullOrEmpty(currency))
            {
                currency = Config["DefaultCurrency"];
            }

            logger.Debug($"RefundAsync(amount={amount}, reference={reference}, currency={currency})");
            handleAmount(new TransactionSetup 
                              { 
                                      Amount = amount, 
                                      APMReference = reference, 
                                      Currency = currency,
                                      type = Nexo.PaymentTypes.Refund
                              });
            CurrentTransaction.PaymentType              = Nexo.PaymentTypes.Refund;

            PaymentRequestResult result = new PaymentRequestResult();
            var num_attempts = 0;

            do
            {
                // Same retry rule as PaymentAsync: up to four attempts while the terminal answers
                // Busy, one second apart.
                bool retryFlag = false;
                var presult = CurrentTransaction.StartAsync();

                try
                {
                    var nexoResult = await presult;
                    result = nexoResult;
                    retryFlag = await IsRetryNeeded(result, ++num_attempts);
                }
                catch (Exception ex)
                {
                    logger.Debug($"Exception occurred while waiting for Refund result: {ex.Message}");
                }

                if (retryFlag) continue;
                // Cleared on every outcome, so after a failed refund the next call also builds a
                // new transaction.
                CurrentTransaction = null;
                lastTransaction    = result.OriginalTransaction;
                break;
            }while (true);
            logger.Debug($"RefundAsync() End result is {result.ResponseResult}");
            return result;
        } // End of Thread body

        public async Task<PaymentRequestResult> RefundAsync(TransactionSetup setup)
        {
            logger.Debug($"RefundAsync({setup}) Begin");

            // Forces the refund type whatever the caller put into setup.
            setup.type = Nexo.PaymentTypes.Refund;
            handleAmount(setup);
            CurrentTransaction.PaymentType              = setup.type;

            PaymentRequestResult result = new PaymentRequestResult();
            var num_attempts = 0;

            do
            {
                bool retryFlag = false;

                var presult = CurrentTransaction.StartAsync();

                try
                {
                    var nexoResult = await presult;
                    result = nexoResult;
                    retryFlag = await IsRetryNeeded(result, ++num_attempts);
                }
                catch (Exception ex)
                {
                    logger.Debug($"Exception occurred while waiting for Refund result: {ex.Message}");
                }

                if (retryFlag) continue;
                CurrentTransaction = null;
                lastTransaction    = result.OriginalTransaction;
                break;
            }while (true);
            logger.Debug($"RefundAsync() End result is {result.ResponseResult}");
            return result;
        } // End of Thread body


        /// <summary>
        /// Creates the transaction with UI culture, terminal link and settlement flag when none
        /// exists; otherwise it hands the setup to UpdateSetup. It does not set PaymentType, which
        /// each caller assigns right after.
        /// </summary>
        private void handleAmount(TransactionSetup setup)
        {
            if (CurrentTransaction == null)
            {
                CurrentTransaction = new PaymentTransaction(setup)
                {
                    UICulture = Config["UICulture"], 
                    TerminalObj = this,
                    ExpectSettlementData = ExpectSettlementData
                };
            }
            else
            {
                CurrentTransaction.UpdateSetup(setup);
            } 
            // Applied after both branches, so an empty setup currency always ends up as the
            // configured default; for example, an empty string becomes SEK under sv-SE.
            CurrentTransaction.Currency = String.IsNullOrEmpty(setup.Currency) ? DefaultCurrency : setup.Currency;
        }
    } // End of class
} // End of Namespace
