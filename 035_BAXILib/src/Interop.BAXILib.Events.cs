/*
 * Declares the dispatch interface through which the terminal control raises its seven events, a
 * matching delegate per event, the .NET event interface tied to the provider, and a sink whose
 * methods forward each incoming call to a stored delegate. The provider's explicit event accessors
 * hand every subscription to its add_ or remove_ method. Its Finalize walks the stored sinks,
 * unadvises each by its cookie and releases the connection point while holding the provider's own
 * monitor.
 */
using System;
using System.Runtime.InteropServices;
using System.Threading;

namespace BAXILib
{
    // The event interop of the BAXI terminal control that its event provider (_IBaxiCtrlEvents_EventProvider.cs) works with:
    // the source interface whose id Init looks up, one delegate and one sink field per event, the
    // .NET event interface. The events' arguments follow the terminal's texts and codes (display and printer text,
    // local-mode result, status, error code and text, the answer to sendData, incoming data).

    [ComImport]
    [Guid("A299CCFB-5BED-41DB-9EC4-28BF43DA98C5")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FHidden | TypeLibTypeFlags.FDispatchable)]
    public interface _IBaxiCtrlEvents
    {
        /// <summary>
        /// The DispId values, not the order of the methods, are what the control's IDispatch calls
        /// match on, so changing one stops that event from arriving; BStr marshalling turns each
        /// COM string into a .NET string.
        /// </summary>
        [DispId(1)] void OnDisplayText([MarshalAs(UnmanagedType.BStr)] string displayText);
        [DispId(2)] void OnPrinterText([MarshalAs(UnmanagedType.BStr)] string printerText);
        [DispId(3)] void OnLocalMode(int result, [MarshalAs(UnmanagedType.BStr)] string truncatedPan, [MarshalAs(UnmanagedType.BStr)] string rejectionReason);
        [DispId(4)] void OnStatus(int status);
        [DispId(5)] void OnError(int errorCode, [MarshalAs(UnmanagedType.BStr)] string errorString);
        [DispId(6)] void OnSendDataReceived([MarshalAs(UnmanagedType.BStr)] string data);
        [DispId(7)] void OnRcvB2B([MarshalAs(UnmanagedType.BStr)] string data);
    }

    /// <summary>
    /// Each delegate's parameters match its interface method one for one, so a sink method can pass
    /// its arguments on unchanged; ComVisible(false) keeps these types out of the COM view of the
    /// library.
    /// </summary>
    [ComVisible(false)] public delegate void _IBaxiCtrlEvents_OnDisplayTextEventHandler(string displayText);
    [ComVisible(false)] public delegate void _IBaxiCtrlEvents_OnPrinterTextEventHandler(string printerText);
    [ComVisible(false)] public delegate void _IBaxiCtrlEvents_OnLocalModeEventHandler(int result, string truncatedPan, string rejectionReason);
    [ComVisible(false)] public delegate void _IBaxiCtrlEvents_OnStatusEventHandler(int status);
    [ComVisible(false)] public delegate void _IBaxiCtrlEvents_OnErrorEventHandler(int errorCode, string errorString);
    [ComVisible(false)] public delegate void _IBaxiCtrlEvents_OnSendDataReceivedEventHandler(string data);
    [ComVisible(false)] public delegate void _IBaxiCtrlEvents_OnRcvB2BEventHandler(string data);

    /// <summary>The source interface's events as .NET events; a COM object's handlers go through the event provider.</summary>
    [ComEventInterface(typeof(_IBaxiCtrlEvents), typeof(_IBaxiCtrlEvents_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ComVisible(false)]
    public interface _IBaxiCtrlEvents_Event
    {
        event _IBaxiCtrlEvents_OnDisplayTextEventHandler OnDisplayText;
        event _IBaxiCtrlEvents_OnPrinterTextEventHandler OnPrinterText;
        event _IBaxiCtrlEvents_OnLocalModeEventHandler OnLocalMode;
        event _IBaxiCtrlEvents_OnStatusEventHandler OnStatus;
        event _IBaxiCtrlEvents_OnErrorEventHandler OnError;
        event _IBaxiCtrlEvents_OnSendDataReceivedEventHandler OnSendDataReceived;
        event _IBaxiCtrlEvents_OnRcvB2BEventHandler OnRcvB2B;
    }

    /// <summary>
    /// The sink advised on the control's connection point: each helper carries the delegate of one event, the others
    /// stay null, and a call of another event is dropped.
    /// </summary>
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class _IBaxiCtrlEvents_SinkHelper : _IBaxiCtrlEvents
    {
        /// <summary>
        /// The cookie returned when this sink was advised; Finalize passes it to Unadvise, so it
        /// must stay as it was set for that connection to be removed.
        /// </summary>
        public int m_dwCookie;
        /// <summary>
        /// Public fields, so code outside the class, such as the provider, can set them after
        /// construction.
        /// </summary>
        public _IBaxiCtrlEvents_OnDisplayTextEventHandler m_OnDisplayTextDelegate;
        public _IBaxiCtrlEvents_OnPrinterTextEventHandler m_OnPrinterTextDelegate;
        public _IBaxiCtrlEvents_OnLocalModeEventHandler m_OnLocalModeDelegate;
        public _IBaxiCtrlEvents_OnStatusEventHandler m_OnStatusDelegate;
        public _IBaxiCtrlEvents_OnErrorEventHandler m_OnErrorDelegate;
        public _IBaxiCtrlEvents_OnSendDataReceivedEventHandler m_OnSendDataReceivedDelegate;
        public _IBaxiCtrlEvents_OnRcvB2BEventHandler m_OnRcvB2BDelegate;

        /// <summary>
        /// Internal, so only code in this assembly can create a sink.
        /// </summary>
        internal _IBaxiCtrlEvents_SinkHelper()
        {
        }

        /// <summary>
        /// The null-conditional Invoke reads the field once, so a delegate cleared between the test
        /// and the call cannot raise a NullReferenceException.
        /// </summary>
        public void OnDisplayText(string displayText) { m_OnDisplayTextDelegate?.Invoke(displayText); }
        public void OnPrinterText(string printerText) { m_OnPrinterTextDelegate?.Invoke(printerText); }
        public void OnLocalMode(int result, string truncatedPan, string rejectionReason) { m_OnLocalModeDelegate?.Invoke(result, truncatedPan, rejectionReason); }
        public void OnStatus(int status) { m_OnStatusDelegate?.Invoke(status); }
        public void OnError(int errorCode, string errorString) { m_OnErrorDelegate?.Invoke(errorCode, errorString); }
        public void OnSendDataReceived(string data) { m_OnSendDataReceivedDelegate?.Invoke(data); }
        public void OnRcvB2B(string data) { m_OnRcvB2BDelegate?.Invoke(data); }
    }

    internal sealed partial class _IBaxiCtrlEvents_EventProvider
    {
        /// <summary>
        /// Explicit implementations: a += or -= made through the _IBaxiCtrlEvents_Event interface
        /// lands in the matching add_ or remove_ method of the provider, one pair per event.
        /// </summary>
        event _IBaxiCtrlEvents_OnDisplayTextEventHandler _IBaxiCtrlEvents_Event.OnDisplayText { add { add_OnDisplayText(value); } remove { remove_OnDisplayText(value); } }
        event _IBaxiCtrlEvents_OnPrinterTextEventHandler _IBaxiCtrlEvents_Event.OnPrinterText { add { add_OnPrinterText(value); } remove { remove_OnPrinterText(value); } }
        event _IBaxiCtrlEvents_OnLocalModeEventHandler _IBaxiCtrlEvents_Event.OnLocalMode { add { add_OnLocalMode(value); } remove { remove_OnLocalMode(value); } }
        event _IBaxiCtrlEvents_OnStatusEventHandler _IBaxiCtrlEvents_Event.OnStatus { add { add_OnStatus(value); } remove { remove_OnStatus(value); } }
        event _IBaxiCtrlEvents_OnErrorEventHandler _IBaxiCtrlEvents_Event.OnError { add { add_OnError(value); } remove { remove_OnError(value); } }
        event _IBaxiCtrlEvents_OnSendDataReceivedEventHandler _IBaxiCtrlEvents_Event.OnSendDataReceived { add { add_OnSendDataReceived(value); } remove { remove_OnSendDataReceived(value); } }
        event _IBaxiCtrlEvents_OnRcvB2BEventHandler _IBaxiCtrlEvents_Event.OnRcvB2B { add { add_OnRcvB2B(value); } remove { remove_OnRcvB2B(value); } }

        /// <summary>Disconnects every sink still advised and releases the connection point (run by Dispose).</summary>
        void Finalize()
        {
            // The whole teardown runs under the provider's own monitor; the finally block releases
            // it even if Unadvise or the release throws.
            Monitor.Enter(this);
            try
            {
                // Without a connection point there is nothing to unadvise or release, and the
                // method only takes and frees the lock.
                if (m_ConnectionPoint != null)
                {
                    // Every sink in the list is unadvised by its own cookie; the list itself is
                    // left as it is.
                    foreach (_IBaxiCtrlEvents_SinkHelper helper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    // Drops the runtime callable wrapper's reference to the connection point once
                    // the sinks are unadvised.
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                }
            }
            catch (Exception)
            {
            }
            finally
            {
                Monitor.Exit(this);
            }
        }
    }
}
