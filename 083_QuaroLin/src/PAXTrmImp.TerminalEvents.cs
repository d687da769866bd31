/*
 * Relays events from the receiver to the application through FireEvent, which posts them to the
 * caller's synchronization context when one was captured. Display and address events target the
 * class events and, when the delegate object's isNull() is true, fall back to
 * CallbackInterface.EventCallback. Notifications go only to CallbackInterface and are dropped when
 * it is not set.
 */
using QuaroLin.Nexo;

namespace QuaroLin
{
    public partial class PAXTrmImp
    {
        /// <summary>This is called by the receiver thread and will fire the DLL UI display eventhandler.</summary>
        public void TerminalDisplayEvent(int txtId, string text)
        {
            var dlg = new DisplayDelegateObject(OnTerminalDisplay, text);
            if (dlg.isNull())
            {
                dlg.altDel = new EventCallbackHandler(CallbackInterface.EventCallback);
            }
            FireEvent(dlg);
        }

        public void TerminalNotificationEvent(NexoTypes.EventToNotifyEnumeration type, string EventDetails)
        {
            if (CallbackInterface != null)
            {
                var dlg = new EventDelegateObject()
                              {
                                      del = CallbackInterface.EventNotificationHandler,
                                      EventType = type,
                                      EventDetails = EventDetails
                              };
                FireEvent(dlg);
            }
        }
        
        public void TerminalAddressObtainedEvent(string ipv4, int port)
        {
            // Address and port are passed on as given; nothing here stores them in deviceSetup.
            var dlg = new TerminalAddressObtainedDelegateObject(OnTerminalAddressObtained, ipv4, port);
            if (dlg.isNull())
            {
                dlg.altDel = new EventCallbackHandler(CallbackInterface.EventCallback);
            }
            FireEvent(dlg);
        }
        
    }
} // End namespace QuaroLin
