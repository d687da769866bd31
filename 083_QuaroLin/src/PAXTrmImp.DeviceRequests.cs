/*
 * Sends customer confirmation, digit string, display and print requests to the terminal, each in
 * two forms. The void form wraps its argument in a parameter object and stores it in
 * requestParameters. It then starts a pool task that awaits or blocks on the async form and passes
 * the result to fireSyncRequestResult when CallbackInterface is set. The async form builds a
 * handler with TerminalObj set to this instance and awaits its request. On an exception it logs
 * and returns a default result instead of throwing. Confirmation and digit string replies clear
 * AbortableServiceMessageHeader, and printing repeats while IsRetryNeeded asks for it.
 */
using System;
using System.Collections.Generic;
using System.Threading.Tasks;
using QuaroLin.Handlers;
using QuaroLin.Nexo;
using QuaroLin.NexoTypes;
using Newtonsoft.Json.Linq;

namespace QuaroLin
{
    public partial class PAXTrmImp
    {
        /// <summary>
        /// Also carries the message for the digit string and display requests.
        /// </summary>
        internal class RequestConfirmationParameter
        {
            public string Message { get; set; }
            public RequestConfirmationParameter(string message)
            {
                // A null message becomes an empty string, so handlers never receive null.
                Message = message ?? String.Empty;
            }
        }

        public void RequestCustomerConfirmation(string message)
        {
            var parameter = new RequestConfirmationParameter(message);
            // requestParameters holds only the latest request's parameter, since each call
            // replaces it, while the task below keeps its own captured reference.
            requestParameters = parameter;
            // The task StartNew returns is not kept, so completion is seen only through
            // fireSyncRequestResult. Failures inside doRequestCustomerConfirmation are caught and
            // logged there.
            Task.Factory.StartNew(() => doRequestCustomerConfirmation(parameter)); 
        }

        /// <summary>Initiates the confirmation request on a worker Thread.</summary>
        private async Task doRequestCustomerConfirmation(RequestConfirmationParameter parameter)
        {
            if (parameter != null)
            {
                try
                {
                    // Awaited rather than blocked on, unlike the other workers, so the pool thread
                    // is freed while the terminal answers.
                    var result = await RequestCustomerConfirmationAsync(parameter.Message);
                    // With no CallbackInterface the result is dropped, since there is no other
                    // path back to the caller.
                    if (CallbackInterface != null) fireSyncRequestResult(result);
                }
                catch (Exception e)
                {
                    logger.Debug($"Exception occurred while requesting customer confirmation: {e.Message}");
                }
            }
        }
        /// <summary>Initiates a confirmation request to the user.</summary>
        public async Task<CustomerConfirmationResult> RequestCustomerConfirmationAsync(string message)
        {
            // This default result is what the caller gets when the handler's task fails.
            CustomerConfirmationResult result = new CustomerConfirmationResult();
            CustomerConfirmationRequestHandler handler = new
                     CustomerConfirmationRequestHandler
                 {
                     TerminalObj = this,
                     ConfirmMessage = message
                 };
            var requestTask = handler.CustomerConfirmationRequestHandlerAsync();

            try
            {
                var nexoResult = await requestTask;
                result = nexoResult;
                // The abort header is cleared only after a normal reply, so after an exception
                // Abort would still target this prompt.
                AbortableServiceMessageHeader = null;
            }
            catch (Exception e)
            {
                logger.Debug($"Exception occurred while waiting for customer confirmation: {e.Message}");
            }
            return result;
        }

        /// <summary>Initiates the Digit String request on a worker Thread.</summary>
        public void RequestCustomerDigitString(string message)
        {
            var parameter = new RequestConfirmationParameter(message);
            requestParameters = parameter;
            Task.Factory.StartNew(() => doRequestCustomerDigitString(parameter)); 
        }

        private void doRequestCustomerDigitString(RequestConfirmationParameter parameter)
        {
            if (parameter != null)
            {
                // Blocks the pool thread on .Result until the request completes. The async method
                // catches failures of the handler's task, so a failed request still yields its
                // default result here.
                var result = RequestCustomerDigitStringAsync(parameter.Message).Result;
                if (CallbackInterface != null) fireSyncRequestResult(result);
            }
        }

        /// <summary>Initiates a Digit String request to the user.</summary>
        public async Task<CustomerDigitStringResult> RequestCustomerDigitStringAsync(string message)
        {
            CustomerDigitStringResult result = new CustomerDigitStringResult();
            CustomerDigitStringRequestHandler handler = new CustomerDigitStringRequestHandler
                                                            { 
                                                                TerminalObj = this,
                                                                Message = message 
                                                            };
            var requestTask = handler.CustomerDigitStringRequestHandlerAsync();

            try
            {
                var nexoResult = await requestTask;
                result = nexoResult;
                // As with confirmations, the header stays set after a failed wait.
                AbortableServiceMessageHeader = null;
            }
            catch (Exception e)
            {
                logger.Debug($"Exception occurred while waiting for customer input: {e.Message}");
            }
            return result;
        }

        public void RequestCustomerInput(string message)
        {
            // The method returns without doing anything and reports no result.
            return;
        }

        /// <summary>Initiates the Display Request on a worker Thread.</summary>
        public void RequestToDisplay(string message)
        {
            var parameter = new RequestConfirmationParameter(message);
            requestParameters = parameter;
            Task.Factory.StartNew(() => doRequestToDisplay(parameter));
        }

        private void doRequestToDisplay(RequestConfirmationParameter parameter)
        {
            // Unlike the confirmation and digit string workers, this reads parameter.Message
            // without a null check. RequestToDisplay always passes a newly built parameter.
            var task                               = RequestToDisplayAsync(parameter.Message);
            NexoRequestResult result = task.Result;
            if (CallbackInterface != null) fireSyncRequestResult(result);
        }

        /// <summary>Sends Display Request to the user.
        /// This uses the core DisplayRequestHandler</summary>
        public async Task<NexoRequestResult> RequestToDisplayAsync(string message)
        {
            DisplayRequestHandler handler = new DisplayRequestHandler
                                                 { 
                                                     TerminalObj = this,
                                                     DisplayMessage = message 
                                                 };
            // The default result is created before the request starts, so on an exception the
            // caller gets it with only ResponseContent set to the error text.
            NexoRequestResult result = new NexoRequestResult();
            var requestTask = handler.DisplayRequestHandlerAsync();

            try
            {
                var nexoResult = await requestTask;
                result = nexoResult;
            }
            catch (Exception e)
            {
                logger.Debug($"Exception when requesting to display: {e.Message}");
                result.ResponseContent = e.Message;
            }
            return result;
        }

        // ------------------------------------------------------------------

        internal class RequestToPrintParameter
        {
            /// <summary>
            /// The list is kept by reference, not copied, so the handler reads whatever the list
            /// holds when it runs.
            /// </summary>
            public List<OutputText> PrintData { get; set; }

            public RequestToPrintParameter(List<OutputText> data)
            {
                PrintData = data;
            }
        }

        /// <summary>Initiates the Print Request on a worker Thread.</summary>
        public void RequestToPrint(List<OutputText> outputTexts)
        {
            var parameter = new RequestToPrintParameter(outputTexts);
            requestParameters = parameter;
            Task.Factory.StartNew(() => doRequestToPrint(parameter)); 
        }

        private void doRequestToPrint(RequestToPrintParameter parameter)
        {
            // Blocks on .Result. The print loop catches each attempt's failure, so a failed print
            // still yields a result here.
            NexoRequestResult result = RequestToPrintAsync(parameter.PrintData).Result;
            if (CallbackInterface != null) fireSyncRequestResult(result);
        }

        /// <summary>Requests Printing of the OutputText in C-P mode.
        ///          The TRM will by default wait for Cashier
        /// </summary>
        public async Task<NexoRequestResult> RequestToPrintAsync(List<OutputText> outputTexts)
        {
            // One handler serves every attempt, and each pass calls RequestToPrintHandlerAsync on
            // it again.
            RequestToPrintHandler handler = new RequestToPrintHandler
                                                { 
                                                    TerminalObj = this,
                                                    PrintData = outputTexts 
                                                };
            NexoRequestResult result = new NexoRequestResult();
            // Counts replies received. It is incremented before IsRetryNeeded, so the first check
            // sees 1 and the second sees 2.
            var num_attempts = 0;

            do
            {
                // Reset on each pass, so an exception, which skips the assignment below, ends the
                // loop.
                bool retryFlag = false;
                var requestTask = handler.RequestToPrintHandlerAsync();

                try
                {
                    var nexoResult = await requestTask;
                    result = nexoResult;
                    retryFlag = await IsRetryNeeded(result, ++num_attempts);
                }
                catch (Exception e)
                {
                    logger.Debug($"Exception when requesting to print: {e.Message}");
                    // result is the object from the previous attempt, or a fresh one, so the error
                    // overwrites its content.
                    result.ResponseContent = e.Message;
                }

                // The loop repeats only when IsRetryNeeded asked for it. For example, if the first
                // reply needs a retry (count 1) and the second does not (count 2), the second
                // reply is returned.
                if (retryFlag) continue;
                break;
            }while (true);
            return result;
        }
    }
} // End namespace QuaroLin
