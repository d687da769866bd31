/*
 * Implements the three __Status_Event events by forwarding each add and remove to the matching
 * add_ or remove_ method. Finalize does its teardown while holding the lock on this provider, and
 * only when a connection point exists.
 */
using System;
using System.Runtime.InteropServices;
using System.Threading;
namespace StatusCtrl
{
    internal sealed partial class __Status_EventProvider
    {
        event __Status_MtClickEventHandler __Status_Event.MtClick
        {
            add { add_MtClick(value); }
            remove { remove_MtClick(value); }
        }

        event __Status_TannPMouseDownEventHandler __Status_Event.TannPMouseDown
        {
            add { add_TannPMouseDown(value); }
            remove { remove_TannPMouseDown(value); }
        }

        event __Status_TnLClickEventHandler __Status_Event.TnLClick
        {
            add { add_TnLClick(value); }
            remove { remove_TnLClick(value); }
        }

        /// <summary>
        /// Disconnects every sink still advised and releases the connection point.
        /// </summary>
        void Finalize()
        {
            Monitor.Enter(this);
            try
            {
                if (m_ConnectionPoint != null)
                {
                    // Each sink helper's m_dwCookie identifies its advise on the connection point,
                    // so every advise is undone before the point itself is released.
                    foreach (__Status_SinkHelper sinkHelper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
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
