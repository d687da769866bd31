/*
 * Runs at finalization and cancels the provider's COM event subscriptions, holding a lock on this
 * instance throughout.
 */
namespace NorveRen
{
    sealed internal partial class __ctl_Tenner_EventProvider
    {
        /// <summary>
        /// Disconnects every sink still advised and releases the connection point.
        /// </summary>
        void Finalize()
        {
            System.Threading.Monitor.Enter(this);
            try
            {
                // When no connection point is held, there is nothing to unadvise or release.
                if (m_ConnectionPoint != null)
                {
                    foreach (__ctl_Tenner_SinkHelper sinkHelper in m_aEventSinkHelpers)
                        m_ConnectionPoint.Unadvise(sinkHelper.m_dwCookie);
                    System.Runtime.InteropServices.Marshal.ReleaseComObject(m_ConnectionPoint);
                }
            }
            catch (System.Exception)
            {
            }
            finally
            {
                // Because the exit sits in finally, the lock is released even when an Unadvise or
                // release call throws and the empty catch swallows the error.
                System.Threading.Monitor.Exit(this);
            }
        }
    }
}
