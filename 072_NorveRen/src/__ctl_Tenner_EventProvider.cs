/*
 * Connects to COM events: the constructor keeps the object as a connection point container, Init
 * looks up one fixed event interface's connection point and starts an empty sink helper list, and
 * Dispose runs Finalize then suppresses finalization.
 */
namespace NorveRen 
{
    sealed internal partial class __ctl_Tenner_EventProvider : 
        __ctl_Tenner_Event, 
        System.IDisposable
    {
        private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
        private System.Collections.ArrayList m_aEventSinkHelpers;
        private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

        private void Init()
        {
            System.Runtime.InteropServices.ComTypes.IConnectionPoint pCP = null;
            System.Guid g = new System.Guid(new byte[] { 
                        0x8f, 0xbc, 0xb2, 0x23, 0x5f, 0x87, 0x2, 
                        0x4e, 0xa5, 0xf7, 0xfe, 0xfd, 0x7a, 0xaa, 
                        0x73, 0x8c});
            m_ConnectionPointContainer.FindConnectionPoint(
                ref g, out pCP);
            m_ConnectionPoint = pCP;
            m_aEventSinkHelpers = new System.Collections.ArrayList();
        }

        public __ctl_Tenner_EventProvider(object pUnk) 
        {
            // Only the container is kept here; the connection point lookup waits for Init.
            m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer) pUnk;
        }


        #region IDispose
        public void Dispose()
        {
            this.Finalize();
            // Stops the garbage collector from running the same cleanup again.
            System.GC.SuppressFinalize(this);
        }

        #endregion
    }
}
