using Newtonsoft.Json.Linq;
using QuaroLin.Nexo;
using QuaroLin.NexoTypes;

namespace QuaroLin
{
    public partial class PAXTrmImp
    {
        public void PrintRequestEvent(DocumentQualifiers dq, JObject printData)
        {
            // recreate  ReceiptData
            var prHandler = new Handlers.PrintRequestHandler(this, dq, printData);
            PrintRequestDelegateObject dlg = new PrintRequestDelegateObject
                                                 {
                                                        ReceiptData = prHandler.GetReceiptData(),
                                                        TxnEnded = prHandler.TxnEnded,
                                                        del = OnPrintRequest
                                                    };
        
            if (dlg.isNull()) dlg.altDel = new EventCallbackHandler(CallbackInterface.EventCallback);

            // A print request for an ended transaction ends the current transaction on this side. The next operation builds
            // a new one.
            if (CurrentTransaction != null && prHandler.TxnEnded)
            {
                CurrentTransaction = null;
            }
            
            FireEvent(dlg);
        }
    }
}
