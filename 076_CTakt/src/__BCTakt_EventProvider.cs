/*
 * Bridges events from a COM object to .NET delegates for two events, CloseCtakt and UpdateJournal.
 * The constructor only stores the object as an IConnectionPointContainer, and the first add_ call
 * locates the connection point through Init. Each add_ call advises a new sink helper, keeps the
 * returned cookie, and appends the helper to a shared list. Each remove_ call unadvises the first
 * helper holding an equal delegate. When the last helper is removed, or on Dispose, the connection
 * point is released and the state is reset to null, so a later add_ starts over. All members that
 * touch this state lock on the instance.
 */
namespace CTakt {
    using System.Runtime.InteropServices;
    using ADODB;

    internal sealed partial class __BCTakt_EventProvider : __BCTakt_Event, System.IDisposable {
        /// <summary>
        /// The constructor's cast throws InvalidCastException if the wrapped object does not
        /// implement this interface.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        /// <summary>
        /// Holds one helper per added handler, each with its own cookie; it is null before Init and
        /// again after the last removal or Dispose.
        /// </summary>
        private System.Collections.ArrayList m_aEventSinkHelpers;
        /// <summary>
        /// A null value means no subscription is active, and add_ methods use that to decide
        /// whether to call Init.
        /// </summary>
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;
        private void Init() {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = null;
            // Identifies the event interface asked of the container; the bytes are read in
            // System.Guid's byte-array order.
            System.Guid g = new System.Guid(new byte[] { 145, 209, 22, 161, 135, 210, 225, 77, 128, 150, 49, 2, 58, 250, 203, 95 });
            m_ConnectionPointContainer.FindConnectionPoint(ref g, out pCP);
            m_ConnectionPoint = pCP;
            // A new list is made for each connection point, so helpers from an earlier cycle are
            // never reused.
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }
        public void add_CloseCtakt(__BCTakt_CloseCtaktEventHandler handler) {
            lock (this) {
                if (m_ConnectionPoint == null) {
                    this.Init();
                }
                __BCTakt_SinkHelper helper = new __BCTakt_SinkHelper();
                int cookie = 0;
                // The cookie returned here is the only key for the matching Unadvise, so it is
                // stored on the helper.
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_CloseCtaktDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        public void remove_CloseCtakt(__BCTakt_CloseCtaktEventHandler handler) {
            lock (this) {
                if ((m_aEventSinkHelpers != null)) {
                    // The count is taken before RemoveAt. With 3 helpers, one is removed and 2
                    // remain on the live connection point; with 1 helper, the code below releases
                    // the connection point.
                    int len = m_aEventSinkHelpers.Count;
                    int i = 0;
                    for (; (i < len); i++) {
                        __BCTakt_SinkHelper helper = ((__BCTakt_SinkHelper)(m_aEventSinkHelpers[i]));
                        if (((helper.m_CloseCtaktDelegate != null) 
                                    && (helper.m_CloseCtaktDelegate.Equals(handler) != false))) {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((len > 1)) {
                                break;
                            }
                            // This is the last helper, so the connection point is released and
                            // both fields are nulled, making the next add_ call run Init again.
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }
        public void add_UpdateJournal(__BCTakt_UpdateJournalEventHandler handler) {
            lock (this) {
                if (m_ConnectionPoint == null) {
                    this.Init();
                }
                __BCTakt_SinkHelper helper = new __BCTakt_SinkHelper();
                int cookie = 0;
                m_ConnectionPoint.Advise(helper, out cookie);
                helper.m_dwCookie = cookie;
                helper.m_UpdateJournalDelegate = handler;
                m_aEventSinkHelpers.Add(helper);
            }
        }
        /// <summary>
        /// Mirrors remove_CloseCtakt but matches on the UpdateJournal delegate, since each helper
        /// carries only the delegate it was added with.
        /// </summary>
        public void remove_UpdateJournal(__BCTakt_UpdateJournalEventHandler handler) {
            lock (this) {
                if ((m_aEventSinkHelpers != null)) {
                    int len = m_aEventSinkHelpers.Count;
                    int i = 0;
                    for (; (i < len); i++) {
                        __BCTakt_SinkHelper helper = ((__BCTakt_SinkHelper)(m_aEventSinkHelpers[i]));
                        if (((helper.m_UpdateJournalDelegate != null) 
                                    && (helper.m_UpdateJournalDelegate.Equals(handler) != false))) {
                            m_aEventSinkHelpers.RemoveAt(i);
                            m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                            if ((len > 1)) {
                                break;
                            }
                            System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                            m_ConnectionPoint = null;
                            m_aEventSinkHelpers = null;
                            break;
                        }
                    }
                }
            }
        }
        public __BCTakt_EventProvider(object objectWithEvents) {
            m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)objectWithEvents;
        }
        /// <summary>
        /// Unadvises every remaining helper and releases the connection point. It returns at once
        /// when nothing is subscribed, so a second call does nothing.
        /// </summary>
        public void Dispose() {
            lock (this) {
                if (m_ConnectionPoint == null) {
                    return;
                }
                int len = m_aEventSinkHelpers.Count;
                for (int i = 0; (i < len); i++) {
                    __BCTakt_SinkHelper helper = ((__BCTakt_SinkHelper)(m_aEventSinkHelpers[i]));
                    m_ConnectionPoint.Unadvise(helper.m_dwCookie);
                }
                System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                m_ConnectionPoint = null;
                m_aEventSinkHelpers = null;
            }
        }
    }
}
