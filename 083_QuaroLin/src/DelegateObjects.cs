/*
 * Each class pairs an event's payload with a typed handler in del, so the payload can be captured
 * now and delivered later by CallDelegate. NewStatus, Display, TerminalAddressObtained and
 * PrintRequest objects fall back to the inherited altDel when del is null, wrapping the same
 * values in the matching EventCallbackObject subclass. PaymentInstrument, PaymentResult, Event and
 * SyncRequest objects do nothing when del is null, and the Confirmation object has no fallback at
 * all. isNull tests del alone, so a caller can tell whether the typed handler is set.
 */
using Newtonsoft.Json.Linq;
using QuaroLin.NexoTypes;

namespace QuaroLin
{
    public class NewStatusDelegateObject : BaseDelegateObject
    {
        public TrmStatus status { get; set; }
        internal NewStatusEventHandler del { get; set; }

        internal NewStatusDelegateObject(NewStatusEventHandler d, TrmStatus s)
        {
            del = d;
            status = s;
        }

        /// <summary>
        /// Reports on del only; an object that carries just altDel still returns true.
        /// </summary>
        internal override bool isNull()
        {
            return del == null;
        }

        internal override void CallDelegate()
        {
            // With del null, altDel must be set because it is invoked without a check; a null del
            // and status s result in altDel(new NewStatusEventCallback(s)).
            if (del != null)
                del(status);
            else
                altDel(new NewStatusEventCallback(status));
        }
    }

    public class DisplayDelegateObject : BaseDelegateObject
    {
        public string text { get; set; }
        internal TerminalDisplayEventHandler del { get; set; }

        internal DisplayDelegateObject(TerminalDisplayEventHandler d, string t)
        {
            del = d;
            text = t;
        }

        /// <summary>
        /// Same fallback rule as the status wrapper, with the text wrapped in a
        /// DisplayEventCallback for altDel.
        /// </summary>
        internal override void CallDelegate()
        {
            if (del != null)
                del(text);
            else
                altDel(new DisplayEventCallback(text));
        }

        internal override bool isNull()
        {
            return (del == null);
        }        
    }

    public class TerminalAddressObtainedDelegateObject : BaseDelegateObject
    {
        public string ipv4 { get; set; }
        public int tcpport { get; set; }
        internal TerminalAddressEventHandler del { get; set; }

        internal TerminalAddressObtainedDelegateObject(TerminalAddressEventHandler d, string ipadr, int port)
        {
            del = d;
            ipv4 = ipadr;
            tcpport = port;
        }

        /// <summary>
        /// Address and port go to del as two arguments, or together in one
        /// TerminalAddressObtainedEventCallback for altDel.
        /// </summary>
        internal override void CallDelegate()
        {
            if (del != null)
                del(ipv4, tcpport);
            else
                altDel(new TerminalAddressObtainedEventCallback(ipv4, tcpport));
        }

        internal override bool isNull()
        {
            return (del == null);
        }
    }

    internal class PaymentInstrumentDelegateObject : BaseDelegateObject
    {
        public CardTypes type { get; set; }
        public string brand { get; set; }
        public string PAN { get; set; }
        public string CNA { get; set; }
        internal PaymentInstrumentEventHandler del { get; set; }

        /// <summary>
        /// The four payment fields keep their defaults here until they are assigned through their
        /// setters.
        /// </summary>
        internal PaymentInstrumentDelegateObject(PaymentInstrumentEventHandler d)
        {
            del = d;
        }

        /// <summary>
        /// Leaves del null, so CallDelegate does nothing unless del is assigned afterwards.
        /// </summary>
        internal PaymentInstrumentDelegateObject()
        {
        }

        /// <summary>
        /// No altDel fallback: when del is null the call is skipped.
        /// </summary>
        internal override void CallDelegate()
        {
            if (del != null)
                del(type, brand, PAN, CNA);
        }

        internal override bool isNull()
        {
            return (del == null);
        }
    }

    /// <summary>
    /// Has no constructor, so del and the three values must be filled through the setters, for
    /// example with an object initializer, before CallDelegate.
    /// </summary>
    internal class PaymentResultDelegateObject : BaseDelegateObject
    {
        public QuaroLin.NexoResponseResult Result { get; set; }
        public JObject ReceiptData { get; set; }
        public JObject SettlementData { get; set; }
        internal PaymentResultEventHandler del { get; set; }

        internal override void CallDelegate()
        {
            if (del != null)
                del(Result, ReceiptData, SettlementData);
        }

        internal override bool isNull()
        {
            return (del == null);
        }
    }

    public class PrintRequestDelegateObject : BaseDelegateObject
    {
        public bool TxnEnded { get; set; }
        public ReceiptData ReceiptData { get; set; }
        internal PrintRequestEventHandler del { get; set; }

        /// <summary>
        /// The transaction-ended flag and receipt go to del, or into a PrintRequestEventCallback
        /// for altDel.
        /// </summary>
        internal override void CallDelegate()
        {
            if (del != null)
                del(TxnEnded, ReceiptData);
            else
                altDel(new PrintRequestEventCallback(TxnEnded, ReceiptData));
        }

        internal override bool isNull()
        {
            return (del == null);
        }
    }

    internal class ConfirmationDelegateObject : BaseDelegateObject
    {
        public string Message { get; set; }
        public bool Response { get; set; }
        public IConfirmationResult callback { get; set; }
        internal ConfirmationEventHandler del { get; set; }

        public ConfirmationDelegateObject(ConfirmationEventHandler d, string message, IConfirmationResult callback)
        {
            del = d;
            Message = message;
            this.callback = callback;
        }

        /// <summary>
        /// Calls del with no null check and no fallback, so del must be non-null here; the callback
        /// object is passed to the handler unchanged.
        /// </summary>
        internal override void CallDelegate()
        {
            del(Message, callback);
        }

        internal override bool isNull()
        {
            return (del == null);
        }
    }

    internal class EventDelegateObject : BaseDelegateObject
    {
        public EventToNotifyEnumeration EventType { get; set; }
        public string EventDetails { get; set; }
        internal EventNotificationEventHandler del { get; set; }

        /// <summary>
        /// Leaves del null and the event fields at their defaults, so CallDelegate does nothing
        /// until del is assigned.
        /// </summary>
        public EventDelegateObject()
        {
        }

        public EventDelegateObject(EventNotificationEventHandler d, EventToNotifyEnumeration type, string text)
        {
            del = d;
            EventType = type;
            EventDetails = text;
        }

        internal override void CallDelegate()
        {
            if (del != null)
                del(EventType, EventDetails);
        }

        internal override bool isNull()
        {
            return (del == null);
        }
    }

    internal class SyncRequestDelegateObject : BaseDelegateObject
    {
        /// <summary>
        /// Typed as object, so the handler has to cast it to whatever type it expects.
        /// </summary>
        public object Result { get; set; }
        internal SyncRequestResultEventHandler del { get; set; }

        public SyncRequestDelegateObject()
        {

        }

        public SyncRequestDelegateObject(SyncRequestResultEventHandler d, object result)
        {
            del = d;
            Result = result;
        }

        internal override void CallDelegate()
        {
            if (del != null)
                del(Result);
        }

        internal override bool isNull()
        {
            return (del == null);
        }
    }
}
