/*
 * Hooks .NET delegate handlers onto a COM connection point found through the container object
 * given to the constructor. Each add_ method connects lazily if needed, advises a new sink helper,
 * stores the returned cookie and the handler on that helper, and records the helper in a list.
 * Each remove_ method finds the first helper holding an equal handler of its kind, unadvises it,
 * and tears the connection down when it was the last entry. The connection point and helper list
 * are shared by all events, and a null connection point means "not connected yet". Every add and
 * remove holds a Monitor lock on this instance.
 */
using System.Collections;
using System;
using System.Runtime.InteropServices.ComTypes;
using System.Runtime.InteropServices;
using System.Threading;
namespace StatusCtrl
{
    internal sealed partial class __Status_EventProvider: __Status_Event, IDisposable
    {
    /// <summary>
    /// Set only by the constructor and read by Init to look up the connection point.
    /// </summary>
    IConnectionPointContainer m_ConnectionPointContainer;
    /// <summary>
    /// Sink helpers currently advised, one per add call. Null before the first add and after the
    /// last remove.
    /// </summary>
    ArrayList m_aEventSinkHelpers;
    /// <summary>
    /// Null until Init runs and again after the last handler is removed, which makes the next add
    /// call Init afresh.
    /// </summary>
    IConnectionPoint m_ConnectionPoint;

    /// <summary>
    /// Looks up the event connection point and starts an empty helper list. If FindConnectionPoint
    /// throws, m_ConnectionPoint stays null and the next add tries again.
    /// </summary>
    void Init()
            {
                IConnectionPoint pConnectionPoint = null;
                // Interface ID passed to FindConnectionPoint to select which connection point to
                // use.
                Guid IID_ICustomFormEvents = new Guid(0x7EA76148, unchecked((short)0xD0E7), 0x4F6A, 0x86, 0x83, 0x7B, 0x5B, 0x0C, 0x8D, 0xC4, 0x5B);
                m_ConnectionPointContainer.FindConnectionPoint(ref IID_ICustomFormEvents, out pConnectionPoint);
                m_ConnectionPoint = pConnectionPoint;
                m_aEventSinkHelpers = new ArrayList();
            }


        /// <summary>
        /// Every call advises its own helper, so adding the same handler twice creates two
        /// subscriptions with two cookies.
        /// </summary>
        public void add_MtClick(__Status_MtClickEventHandler handler)
            {
                Monitor.Enter(this);
                try
                {
                    // A null connection point means nothing is connected yet, so this first add
                    // (or the first after a full teardown) connects.
                    if (m_ConnectionPoint == null)
                        Init();
                    __Status_SinkHelper sinkHelper = new __Status_SinkHelper();
                    int cookie = 0;
                    // Advise returns the cookie that remove_MtClick later needs for Unadvise.
                    m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    sinkHelper.m_MtClickDelegate = handler;
                    m_aEventSinkHelpers.Add(sinkHelper);
                }
                finally
                {
                    Monitor.Exit(this);
                }
            }

        /// <summary>
        /// Removes only the first matching helper. If the handler was never added or the list is
        /// null, nothing changes.
        /// </summary>
        public void remove_MtClick(__Status_MtClickEventHandler handler)
            {
                Monitor.Enter(this);
                try
                {
                    if (m_aEventSinkHelpers != null)
                    {
                        // Count is read before the removal. For example, with one helper len is 1,
                        // so removing it triggers the release below. With two helpers len is 2 and
                        // the connection stays.
                        int len = m_aEventSinkHelpers.Count;
                        for (int i = 0; i < len; i++)
                        {
                            __Status_SinkHelper sinkHelper = (__Status_SinkHelper) (m_aEventSinkHelpers[i]);
                            // Delegate Equals matches the same target and method. Helpers created
                            // for other events have this field null and are skipped.
                            if (sinkHelper.m_MtClickDelegate != null && sinkHelper.m_MtClickDelegate.Equals(handler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                // Uses the cookie stored at add time to detach this helper's
                                // subscription only.
                                m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                // This was the last helper, so the COM connection point is
                                // released and both fields are reset to the unconnected state.
                                if (len <= 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                // Stops after one removal, since RemoveAt has shifted the
                                // remaining indexes.
                                break;
                            }
                        }
                    }
                }
                finally
                {
                    Monitor.Exit(this);
                }
            }


        /// <summary>
        /// Same as add_MtClick, but stores the handler in the TannPMouseDown slot.
        /// </summary>
        public void add_TannPMouseDown(__Status_TannPMouseDownEventHandler handler)
            {
                Monitor.Enter(this);
                try
                {
                    if (m_ConnectionPoint == null)
                        Init();
                    __Status_SinkHelper sinkHelper = new __Status_SinkHelper();
                    int cookie = 0;
                    m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    sinkHelper.m_TannPMouseDownDelegate = handler;
                    m_aEventSinkHelpers.Add(sinkHelper);
                }
                finally
                {
                    Monitor.Exit(this);
                }
            }

        /// <summary>
        /// Same matching and teardown as remove_MtClick, compared on the TannPMouseDown slot.
        /// </summary>
        public void remove_TannPMouseDown(__Status_TannPMouseDownEventHandler handler)
            {
                Monitor.Enter(this);
                try
                {
                    if (m_aEventSinkHelpers != null)
                    {
                        int len = m_aEventSinkHelpers.Count;
                        for (int i = 0; i < len; i++)
                        {
                            __Status_SinkHelper sinkHelper = (__Status_SinkHelper) (m_aEventSinkHelpers[i]);
                            if (sinkHelper.m_TannPMouseDownDelegate != null && sinkHelper.m_TannPMouseDownDelegate.Equals(handler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if (len <= 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
                finally
                {
                    Monitor.Exit(this);
                }
            }


        /// <summary>
        /// Same as add_MtClick, but stores the handler in the TnLClick slot.
        /// </summary>
        public void add_TnLClick(__Status_TnLClickEventHandler handler)
            {
                Monitor.Enter(this);
                try
                {
                    if (m_ConnectionPoint == null)
                        Init();
                    __Status_SinkHelper sinkHelper = new __Status_SinkHelper();
                    int cookie = 0;
                    m_ConnectionPoint.Advise(sinkHelper, out cookie);
                    sinkHelper.m_dwCookie = cookie;
                    sinkHelper.m_TnLClickDelegate = handler;
                    m_aEventSinkHelpers.Add(sinkHelper);
                }
                finally
                {
                    Monitor.Exit(this);
                }
            }

        /// <summary>
        /// Same matching and teardown as remove_MtClick, compared on the TnLClick slot.
        /// </summary>
        public void remove_TnLClick(__Status_TnLClickEventHandler handler)
            {
                Monitor.Enter(this);
                try
                {
                    if (m_aEventSinkHelpers != null)
                    {
                        int len = m_aEventSinkHelpers.Count;
                        for (int i = 0; i < len; i++)
                        {
                            __Status_SinkHelper sinkHelper = (__Status_SinkHelper) (m_aEventSinkHelpers[i]);
                            if (sinkHelper.m_TnLClickDelegate != null && sinkHelper.m_TnLClickDelegate.Equals(handler))
                            {
                                m_aEventSinkHelpers.RemoveAt(i);
                                m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                                if (len <= 1)
                                {
                                    Marshal.ReleaseComObject(m_ConnectionPoint);
                                    m_ConnectionPoint = null;
                                    m_aEventSinkHelpers = null;
                                }
                                break;
                            }
                        }
                    }
                }
                finally
                {
                    Monitor.Exit(this);
                }
            }



        /// <summary>
        /// The cast throws InvalidCastException if pUnkCP does not implement
        /// IConnectionPointContainer. No connection is made until the first add.
        /// </summary>
        public __Status_EventProvider (object pUnkCP)
            {
                m_ConnectionPointContainer = (IConnectionPointContainer) pUnkCP;
            }

        /// <summary>
        /// Runs Finalize for cleanup, then SuppressFinalize keeps the garbage collector from also
        /// running the finalizer for this object.
        /// </summary>
        public void Dispose()
        {
            Finalize();
            System.GC.SuppressFinalize(this);
        }
    }
}
