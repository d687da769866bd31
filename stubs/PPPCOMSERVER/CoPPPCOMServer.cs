// Stands in for the PPPCOMSERVER card-terminal server (ProgId PPPCOMSERVER.CoPPPCOMServer: the COM server
// that drives the payment terminal; a device, not rebuilt). It answers as a terminal at which no card is
// ever presented: a request is accepted (or refused with ProcessBusy while one is pending) and reported by
// the status event "waiting for card"; CancelReq ends it with the completion event "cancelled" (1510). No
// payment is ever approved. Events arrive after the call returns, on the thread that created the server
// (as a COM server's events reach its apartment). Compiled into Interop.PPPCOMSERVERLib, whose coclass
// interface CoPPPCOMServer names it for New.
using System;
using System.Runtime.InteropServices;
using System.Threading;

namespace PPPCOMSERVERLib.Server
{
    [ProgId("PPPCOMSERVER.CoPPPCOMServer"), Guid("63C8048D-7C6F-48CC-84E8-E2BD4B478004"), ClassInterface(ClassInterfaceType.None)]
    public class CoPPPCOMServer : global::PPPCOMSERVERLib.CoPPPCOMServer
    {
        // Terminal codes: return values and event types/ids as the server reports them.
        private const int OK = 0;
        private const int ProcessBusy = 101;
        private const int EventStatus = 1;
        private const int EventProcessComplete = 3;
        private const int StatusWaitingForCard = 1;
        private const int CompleteCancelled = 1510;

        private readonly SynchronizationContext context;
        private readonly object gate = new object();
        private bool pending;

        public event _ICoPPPCOMServerEvents_HandleEventEventHandler HandleEvent;

        public CoPPPCOMServer()
        {
            context = SynchronizationContext.Current;
        }

        private void Raise(int eventId, int eventType, string eventDescr)
        {
            SendOrPostCallback fire = delegate
            {
                _ICoPPPCOMServerEvents_HandleEventEventHandler handler = HandleEvent;
                if (handler != null) handler(eventId, eventType, eventDescr);
            };
            if (context != null) context.Post(fire, null);
            else ThreadPool.QueueUserWorkItem(state => fire(null));
        }

        /// <summary>Accepts a request unless one is pending; the terminal then waits for a card.</summary>
        private void Request(ref int lRetVal)
        {
            lock (gate)
            {
                if (pending)
                {
                    lRetVal = ProcessBusy;
                    return;
                }
                pending = true;
            }
            lRetVal = OK;
            Raise(StatusWaitingForCard, EventStatus, "Waiting for card");
        }

        public void Initialise(ref string initProperties, ref int lRetVal)
        {
            lRetVal = OK;
        }

        public void SendRequest(int reqProfile, ref string reqData, ref int lRetVal) { Request(ref lRetVal); }

        public void GetResponse(int respProfile, ref string respType, out string respData, int respDataMaxlen, out string respDataPr1, int respDataPr1Maxlen, out string respDataPr2, int respDataPr2Maxlen, ref int selMerchantId, ref int selTermId, ref int lRetVal, ref string extra)
        {
            // No transaction has completed at this terminal, so there is no response data.
            respData = "";
            respDataPr1 = "";
            respDataPr2 = "";
            lRetVal = OK;
        }

        public void CancelReq(ref int selMerchantId, ref int selTermId, ref int lRetVal)
        {
            bool cancelled;
            lock (gate)
            {
                cancelled = pending;
                pending = false;
            }
            lRetVal = OK;
            if (cancelled) Raise(CompleteCancelled, EventProcessComplete, "Cancelled");
        }

        public void AddVoiceAuthCode(ref string voiceAuthCode, ref int selMerchantId, ref int selTermId, ref int lRetVal) { lRetVal = OK; }

        public void AcceptDuplicate(int accept, ref int selMerchantId, ref int selTermId, ref int lRetVal) { lRetVal = OK; }

        public void Purchase(int reqProfile, ref string posRef, ref string operId, int totAmount, ref int cashAmount, ref string curr, ref int ppui, ref int selMerchantId, ref int selTermId, ref int lRetVal, ref string extra) { Request(ref lRetVal); }

        public void PurchaseManual(int reqProfile, ref string posRef, ref string operId, int totAmount, ref int cashAmount, ref string curr, ref int ppui, ref string cardNum, ref string expDate, ref int cvv, ref int selMerchantId, ref int selTermId, ref int lRetVal, ref string extra) { Request(ref lRetVal); }

        public void Return(int reqProfile, ref string posRef, ref string operId, int totAmount, ref string curr, ref int selMerchantId, ref int selTermId, ref int lRetVal, ref string extra) { Request(ref lRetVal); }

        public void ReturnManual(int reqProfile, ref string posRef, ref string operId, int totAmount, ref string curr, ref string cardNum, ref string expDate, ref int cvv, ref int selMerchantId, ref int selTermId, ref int lRetVal, ref string extra) { Request(ref lRetVal); }

        public void Reversal(int reqProfile, ref string posRef, ref string operId, ref int ppui, ref int selMerchantId, ref int selTermId, ref int lRetVal, ref string extra) { Request(ref lRetVal); }

        public void GetCardInfo(ref string operId, ref int selMerchantId, ref int selTermId, ref int lRetVal, ref string extra) { Request(ref lRetVal); }

        public void RequestReport(int reportType, ref int acquirerId, ref int profileId, ref int selMerchantId, ref int selTermId, ref int lRetVal, ref string extra) { Request(ref lRetVal); }

        public void Reconciliation(int reqProfile, ref int selMerchantId, ref int selTermId, ref int lRetVal, ref string extra) { Request(ref lRetVal); }

        public void PreAuthorization(int reqProfile, ref string posRef, ref string operId, int amount, ref string curr, ref int ppui, ref int selMerchantId, ref int selTermId, ref int lRetVal, ref string extra) { Request(ref lRetVal); }

        public void PreAuthorizationManual(int reqProfile, ref string posRef, ref string operId, int amount, ref string curr, ref int ppui, ref string cardNum, ref string expDate, ref int cvv, ref int selMerchantId, ref int selTermId, ref int lRetVal, ref string extra) { Request(ref lRetVal); }

        public void PreAuthorizationAdjust(int reqProfile, int preAuthId, ref string posRef, ref string operId, int amount, ref string curr, ref int ppui, ref int selMerchantId, ref int selTermId, ref int lRetVal, ref string extra) { Request(ref lRetVal); }

        public void ClosePreAuthorization(int reqProfile, int preAuthId, ref string posRef, ref string operId, ref int totAmount, ref int tip, ref string curr, ref int ppui, ref int selMerchantId, ref int selTermId, ref int lRetVal, ref string extra) { Request(ref lRetVal); }

        public void CloseAllPreAuthorizations(int reqProfile, ref int selMerchantId, ref int selTermId, ref int lRetVal, ref string extra) { Request(ref lRetVal); }

        public void StartPreAuthorizationClient(ref int selMerchantId, ref int selTermId, ref int lRetVal, ref string extra) { Request(ref lRetVal); }

        public void GetPreAuthorization(int reqProfile, int preAuthId, ref int selMerchantId, ref int selTermId, ref int lRetVal, ref string extra) { Request(ref lRetVal); }

        public void DeletePreAuthorization(int reqProfile, int preAuthId, ref int selMerchantId, ref int selTermId, ref int lRetVal, ref string extra) { Request(ref lRetVal); }
    }
}
