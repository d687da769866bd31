using System.Net;
using System.Threading;

namespace QuaroLin
{
    /// <summary>
    /// Parameters passed to threads processing HTTP request from POS/POI broker
    /// </summary>
    internal class HttpWorkerParameters
    {        
        internal HttpListenerContext Ctx { get; set; }
        internal ManualResetEvent WaitHandle { get; set; }
        internal NexoMessage RequestMessage { get; set; }
        internal NexoMessage ResponseMessage { get; set; }
        internal bool ResponseRequired { get; set; } = false;
    }
}
