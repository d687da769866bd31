/*
 * Carries event payloads to a single altDel handler. The abstract base stores an
 * EventCallbackTypes tag, and each subclass passes its own tag to the base constructor, so a
 * receiver can switch on type and cast to the matching class. The constructors are internal, so
 * only this assembly creates these objects.
 */
namespace QuaroLin
{
    public abstract class EventCallbackObject
    {
        public EventCallbackTypes type { get; set; }

        /// <summary>
        /// The tag is fixed by each derived constructor, although the public setter still allows it
        /// to change later.
        /// </summary>
        internal EventCallbackObject(EventCallbackTypes t)
        {
            type = t;
        }
    }

    public class NewStatusEventCallback : EventCallbackObject
    {
        public TrmStatus Status { get; set; }

        internal NewStatusEventCallback(TrmStatus t):base(EventCallbackTypes.NewStatusEventCallback)
        {
            Status = t;
        }
    }

    public class DisplayEventCallback : EventCallbackObject
    {        
        public string Text { get; set; }

        internal DisplayEventCallback(string text) : base(EventCallbackTypes.DisplayEventCallback)
        {
            Text = text;
        }
    }

    public class TerminalAddressObtainedEventCallback : EventCallbackObject
    {
        public string Ipv4 { get; set; }
        public int Port { get; set; }

        internal TerminalAddressObtainedEventCallback(string ip, int port):base(EventCallbackTypes.TerminalAddressObtainedEventCallback)
        {
            Ipv4 = ip;
            Port = port;
        }
    }

    public class PrintRequestEventCallback : EventCallbackObject
    {
        public bool TxnEnded { get; set; }
        public ReceiptData ReceiptData { get; set; }

        internal PrintRequestEventCallback(bool txnEnded, ReceiptData receiptData):base(EventCallbackTypes.PrintRequestEventCallback)
        {
            TxnEnded = txnEnded;
            ReceiptData = receiptData;
        }      
    }  
}
