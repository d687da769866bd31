/*
 * Wires the HandleEvent event of _ICoPPPCOMServerEvents_Event to the provider's add and remove
 * methods. At finalization it unadvises every sink still listed and releases the connection point.
 */
namespace PPPCOMSERVERLib {
    using System;
    using System.Runtime.InteropServices;
    using System.Threading;

    internal sealed partial class _ICoPPPCOMServerEvents_EventProvider {
        /// <summary>
        /// This is an explicit implementation, so the event is reached only through the interface;
        /// += and -= forward to add_HandleEvent and remove_HandleEvent.
        /// </summary>
        event _ICoPPPCOMServerEvents_HandleEventEventHandler _ICoPPPCOMServerEvents_Event.HandleEvent {
            add { add_HandleEvent(value); }
            remove { remove_HandleEvent(value); }
        }

        /// <summary>
        /// Disconnects every sink still advised and releases the connection point.
        /// </summary>
        void Finalize() {
            Monitor.Enter(this);
            try {
                if (m_ConnectionPoint != null) {
                    foreach (_ICoPPPCOMServerEvents_SinkHelper helper in m_aEventSinkHelpers) {
                        m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                    }
                    Marshal.ReleaseComObject(m_ConnectionPoint);
                }
            }
            catch (Exception) {
            }
            finally {
                // Because the exit sits in finally, the lock is released even when a COM call
                // fails and the empty catch swallows the error.
                Monitor.Exit(this);
            }
        }
    }
}
