using Newtonsoft.Json.Linq;
using LORBEVEL.Tools;
using QuaroLin.Nexo;
using QuaroLin.Formatters;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Threading.Tasks;

namespace QuaroLin.Handlers
{
    /// <summary>
    /// Builds the receipt data for print data received from the terminal.
    /// </summary>
    internal class PrintRequestHandler
    {
        /// <summary>
        /// Inputs for one receipt, fixed at construction.
        /// </summary>
        protected ITerminalObject terminalObject { get; set; }
        protected DocumentQualifiers documentQualifier { get; set; }
        protected JObject printData { get; set; }

        public PrintRequestHandler(ITerminalObject TerminalObject, DocumentQualifiers DocumentQualifier, JObject PrintData)
        {
            terminalObject = TerminalObject;
            documentQualifier = DocumentQualifier;
            printData = PrintData;
        }

        protected bool txnEnded = false;
        public ReceiptData GetReceiptData()
        {
            ReceiptFormatter receiptFormatter = null;
            // Any other document qualifier gets no formatter, and the returned receipt then holds
            // only the raw data, with Formatted and both blobs null.
            switch (documentQualifier)
            {
                // This is only the Eftpos receipt anyhow no need to differentiate here
                case (DocumentQualifiers.CashierReceipt):
                case (DocumentQualifiers.CustomerReceipt):
                    // Both receipt kinds use the same formatter with 24 passed to its constructor.
                    receiptFormatter = new ReceiptFormatter(24) { Data = printData, UICulture = terminalObject.IfConfig.UICulture };
                    break;
                case (DocumentQualifiers.StoreAndForwardQueueData):
                    receiptFormatter = new StoreNForwardReceiptFormatter(24) { Data = printData, UICulture = terminalObject.IfConfig.UICulture };
                    break;
            }
            // BuildReceipt has to run before ToString or Blob are read, since those return the
            // built receipt.
            if (receiptFormatter != null) { receiptFormatter.BuildReceipt(); }

            return new ReceiptData()
            {
                Raw = printData,
                Formatted = receiptFormatter != null ? receiptFormatter.ToString() : null,
                Blob = receiptFormatter != null ? receiptFormatter.Blob(true) : null,
                BlobNoHeader = receiptFormatter != null ? receiptFormatter.Blob(false) : null
            };
        }             

        /// <summary>
        /// Will be true if the Receipt refers to a completed transaction, e.g. Card present set with debitstatus
        /// </summary>
        public bool TxnEnded {
            // Once set to true the flag is never reset, so later reads keep returning true.
            get {
                if (printData.ContainsKey("Cardholder")) 
                {
                    // Assumes the path exists whenever a Cardholder key is present; a missing
                    // token makes ToString throw on null.
                    string outcome = printData.SelectToken("Cardholder.Mandatory.Outcome.DebitStatus").ToString();    
                    int outcomeValue;
                    // A DebitStatus that is not an integer counts as ended just like any non-zero
                    // value; only an exact 0 leaves the flag unchanged.
                    if (!int.TryParse(outcome, out outcomeValue) || outcomeValue != 0)
                    {
                        txnEnded = true;
                    }                                        
                }
                return txnEnded;
            }
            
        }
        
    }

    /// <summary>
    /// Handles a Print Request to a Nexo Terminal.
    /// </summary>
    internal class RequestToPrintHandler : NexoRequestPoster
    {
        /// <summary>
        /// A Terminal Object. Created and bound before. Communication with the terminal and other methods
        /// </summary>
        internal ITerminalObject TerminalObj { get; set; }


        /// <summary>
        /// Data that should be printed.
        /// </summary>
        internal List<OutputText> PrintData { get; set; }

        /// <summary>
        /// Prints out a specified text to the terminals printer.
        /// </summary>
        internal async Task<NexoRequestResult> RequestToPrintHandlerAsync()
        {
            // Create the NEXO Request
            PrintRequest request = new PrintRequest(
                TerminalObj.getNewServiceId().ToString(),
                TerminalObj.applInfo.POIID.ToString()
                )
            {
                PrintData = PrintData
            };

            // Request
            NexoRequestResult returnValue = await PostAsync(
                TerminalObj.deviceSetup["url"],
                new NexoMessage() { Payload = Encoding.UTF8.GetBytes(request.Request.ToString()) }
                );
            
            // The result is passed back as it is; unlike payments, errors from PostAsync are not
            // caught here.
            return returnValue;
        }
                

    }

}
