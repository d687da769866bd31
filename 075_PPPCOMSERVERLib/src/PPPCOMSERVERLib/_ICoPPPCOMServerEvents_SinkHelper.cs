/*
 * Receives HandleEvent calls through the _ICoPPPCOMServerEvents interface and passes them to one
 * public delegate field, which code outside this class must assign.
 */
namespace PPPCOMSERVERLib;

[System.Runtime.InteropServices.TypeLibType(System.Runtime.InteropServices.TypeLibTypeFlags.FHidden)]
[System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)]
public sealed class _ICoPPPCOMServerEvents_SinkHelper : _ICoPPPCOMServerEvents
{
    public _ICoPPPCOMServerEvents_HandleEventEventHandler? m_HandleEventDelegate;
    public int m_dwCookie;

    public void HandleEvent(int a, int b, string c)
    {
        // When no delegate is assigned, the event is silently dropped, because nothing else in the
        // class handles it.
        if (m_HandleEventDelegate != null)
        {
            m_HandleEventDelegate(a, b, c);
            return;
        }
    }

    internal _ICoPPPCOMServerEvents_SinkHelper()
    {
        this.m_dwCookie = 0;
        this.m_HandleEventDelegate = null;
    }
}
