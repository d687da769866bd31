/*
 * Bridges COM connection-point events to .NET delegates, giving each added handler its own sink
 * helper advised on one connection point. That connection point is looked up lazily from the
 * container passed to the constructor. Adding and removing both lock on the instance. Removing the
 * last handler unadvises it, releases the connection point and clears the list, so the next add
 * repeats the lookup.
 */
namespace PPPCOMSERVERLib {
    using System;
    using System.Collections;
    using System.Runtime.InteropServices;
    using System.Runtime.InteropServices.ComTypes;
    using System.Threading;

    internal sealed partial class _ICoPPPCOMServerEvents_EventProvider : _ICoPPPCOMServerEvents_Event, IDisposable {
        private IConnectionPointContainer m_ConnectionPointContainer;
        private ArrayList m_aEventSinkHelpers;
        private IConnectionPoint m_ConnectionPoint;
        
        /// <summary>
        /// Finds the connection point for the event interface named by this GUID and starts an
        /// empty sink list; called only while no connection point is held.
        /// </summary>
        private void Init() {
            IConnectionPoint tmp;
            Guid g = new Guid(new Byte[] { 31, 203, 46, 59, 83, 126, 161, 68, 138, 141, 127, 56, 75, 140, 241, 16 });
            m_ConnectionPointContainer.FindConnectionPoint(ref g, out tmp);
            m_ConnectionPoint = tmp;
            m_aEventSinkHelpers = new ArrayList();
        }
        public void add_HandleEvent(_ICoPPPCOMServerEvents_HandleEventEventHandler Advise) {
            Monitor.Enter(this);
            try {
                // Null after construction and after the last handler is removed, so the lookup
                // runs again in either case.
                if (null == m_ConnectionPoint) {
                    Init();
                }
                _ICoPPPCOMServerEvents_SinkHelper helper = new _ICoPPPCOMServerEvents_SinkHelper();
                int cookie;
                // Advise runs before the delegate is stored, so if it throws, no helper is added
                // to the list.
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_HandleEventDelegate = Advise;
                m_aEventSinkHelpers.Add(helper);
            }
            finally {
                Monitor.Exit(this);
            }
        }
        public void remove_HandleEvent(_ICoPPPCOMServerEvents_HandleEventEventHandler Unadvise) {
            Monitor.Enter(this);
            try {
                if (null != m_aEventSinkHelpers) {
                    int count = m_aEventSinkHelpers.Count;
                    int index = 0;
                    if (0 < count) {
                        do {
                            _ICoPPPCOMServerEvents_SinkHelper helper = (_ICoPPPCOMServerEvents_SinkHelper)m_aEventSinkHelpers[index];
                            // Only the first helper whose delegate equals the given one is
                            // removed, so a handler added twice needs two removals.
                            if ((null != helper.m_HandleEventDelegate) && helper.m_HandleEventDelegate.Equals(Unadvise)) {
                                m_aEventSinkHelpers.RemoveAt(index);
                                m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                                // count was taken before RemoveAt, so a value of 1 means the list
                                // is now empty: one helper, count 1, removed, connection point
                                // released.
                                if (count <= 1) {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                            index = (index + 1);
                        }
                        while (index < count);
                    }
                }
            }
            finally {
                Monitor.Exit(this);
            }
        }
        /// <summary>
        /// The cast throws if the object is not an IConnectionPointContainer; no connection point
        /// lookup happens until the first add.
        /// </summary>
        public _ICoPPPCOMServerEvents_EventProvider(Object connectionPointContainer_In) {
            m_ConnectionPointContainer = ((IConnectionPointContainer)(connectionPointContainer_In));
        }
        public void Dispose() {
            Finalize();
            System.GC.SuppressFinalize(this);
        }
    }
}
