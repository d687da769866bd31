/*
 * Error, confirmation and event-callback contracts shared with callers. ErrorConditions repeats
 * ErrorConditionEnumeration name for name and in the same order. A ConfirmationEventHandler
 * receives prompt text plus an IConfirmationResult, whose Confirmation(bool) takes the answer.
 * EventCallbackTypes lists four callback kinds, and the two handler delegates carry either an
 * EventCallbackObject or an EventToNotifyEnumeration with text.
 */
using Newtonsoft.Json.Linq;
using QuaroLin.Nexo;
using QuaroLin.Handlers;
using QuaroLin.NexoTypes;

namespace QuaroLin
{
    public enum ErrorConditions
    {
        Aborted,
        Busy,
        Cancel,
        DeviceOut,
        InsertedCard,
        InProgress,
        LoggedOut,
        MessageFormat,
        NotAllowed,
        NotFound,
        PaymentRestriction,
        Refusal,
        UnavailableDevice,
        UnavailableService,
        InvalidCard,
        UnreachableHost,
        WrongPIN
    };

    public interface IConfirmationResult
    {
        void Confirmation(bool confirmed);
    };

    public delegate void ConfirmationEventHandler(string text, IConfirmationResult callback);

    public enum EventCallbackTypes
    {
        DisplayEventCallback,
        NewStatusEventCallback,
        TerminalAddressObtainedEventCallback,
        PrintRequestEventCallback
    };

    public delegate void EventCallbackHandler(EventCallbackObject type);
    public delegate void EventNotificationEventHandler(EventToNotifyEnumeration type, string text);
}
