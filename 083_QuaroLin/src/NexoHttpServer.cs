/*
 * Receives SaleToPOI XML requests over HTTP and hands each one to a per-terminal queue, keeping
 * the HTTP exchange open when a reply is expected. Create returns the single shared server,
 * AddTerminal registers receivers by POIID, and Start runs a listener thread whose accepts reach
 * ListenerCallback, which queues MainSiteWorker on the thread pool. The worker parses the body,
 * picks a terminal, enqueues an HttpWorkerParameters and, if a reply is needed, blocks until
 * Response matches the reply's DeviceID in ContextMap and signals it. Terminals must be added
 * before requests arrive, otherwise the worker answers 503.
 */
using System;
using System.Net;
using System.Collections.Specialized;
using System.Threading;
using System.Xml;
using System.IO;
using System.Text;
using System.Collections.Concurrent;
using NLog;
using System.Collections.Generic;
using System.Linq;

namespace QuaroLin
{
    //***Http processing class***
    internal class NexoHttpServer
    {
        internal delegate HttpStatusCode SiteHandler(HttpListenerContext ctx);
        /// <summary>
        /// Shared instance returned by Create; Stop clears it, so a later Create builds a new
        /// server.
        /// </summary>
        static NexoHttpServer Instance;
        /// <summary>
        /// Replaced on every Create call and read by the static callback; TerminalRxPort sets the
        /// port, and LogTerminalHandler set to "yes" turns on per-message debug logging.
        /// </summary>
        internal static NameValueCollection Config { get; set; }
        internal static Logger logger { get; set; }
        Thread thread;
        EventWaitHandle waitHandle;
        readonly byte id;
        HttpListener listener = null;
        /// <summary>
        /// Receivers keyed by POIID; MainSiteWorker routes each request to one of them.
        /// </summary>
        internal Dictionary<string, NexoReceiverObj> Terminals;
        /// <summary>
        /// Maps a path ending in a slash to its worker; setupListener rebuilds it and
        /// ListenerCallback searches it.
        /// </summary>
        internal static Dictionary<string, WaitCallback> SitesPages;
        /// <summary>
        /// Requests waiting for a reply, keyed by DeviceID; entries are added with TryAdd, so an
        /// existing entry for the same DeviceID is kept, and Response removes them.
        /// </summary>
        ConcurrentDictionary<string, HttpWorkerParameters> ContextMap;
        /// <summary>
        /// Start must have created the listener before this is read.
        /// </summary>
        public bool IsListening { get { return listener.IsListening; } }

        private NexoHttpServer()
        {
            logger = LogManager.GetCurrentClassLogger();
            ContextMap = new ConcurrentDictionary<string, HttpWorkerParameters>();

            Terminals = new Dictionary<string, NexoReceiverObj>();
        }

        /// <summary>
        /// Only the first call constructs the server; every call still replaces Config, so
        /// setupListener and the callback read the latest settings.
        /// </summary>
        public static NexoHttpServer Create(NameValueCollection Cfg)
        {
            if (Instance == null)
            {
                { Instance = new NexoHttpServer(); }                
            }
            Config = Cfg;
            return Instance;
        }

        HttpListener setupListener()
        {
            HttpListener listener = new HttpListener();
            var port = Config["TerminalRxPort"];
            // The prefix accepts any host name on the configured port under the
            // /EPASSaleToPOI/3.1/ path.
            listener.Prefixes.Add("http://*:"+port+"/EPASSaleToPOI/3.1/");
            waitHandle = new EventWaitHandle(false, EventResetMode.AutoReset);
            SitesPages = new Dictionary<string, WaitCallback>();
            // The key equals the prefix path, so ListenerCallback's trimming loop reaches this
            // worker for that path and for anything beneath it.
            SitesPages["/EPASSaleToPOI/3.1/"] = MainSiteWorker;
            logger.Info("NexoHttpListener Port:" + port);
            var iter = listener.Prefixes.GetEnumerator();
            while (iter.MoveNext())
            {
                logger.Info("Site: " + iter.Current);
            }
            return listener;
        }

        /// <summary>
        /// Returns false and keeps the existing receiver when the POIID is already registered.
        /// </summary>
        public bool AddTerminal(string poiid, NexoReceiverObj receiver)
        {
            bool retVal = false;
            logger.Debug("Adding terminal with POIID " + poiid);
            if (!Terminals.ContainsKey(poiid))
            {
                Terminals[poiid] = receiver;
                retVal = true;
            }
            return retVal;
        }

        /// <summary>
        /// Setup runs only while listener is null; later calls skip it and just report whether the
        /// thread is alive.
        /// </summary>
        public bool Start()
        {
            if (listener == null)
            {
                logger.Info("Start NexoHttpListener thread.");
                listener = setupListener();                
                thread = new Thread(Run);
                thread.Start();
                // Polls every 50 ms until the listener is listening or Run has already exited, for
                // example after listener.Start threw.
                while (thread.IsAlive && (!listener.IsListening))
                    Thread.Sleep(50);
            }
            if (thread.IsAlive)
                return true;
            else
                return false;
        }

        /// <summary>
        /// Requires Start to have run, because it reads listener.
        /// </summary>
        public void Stop()
        {
            if (listener.IsListening)
            {
                logger.Info("Stop HttpListner thread");
                // Abort stops listening, which ends Run's loop; Join then waits for the thread.
                listener.Abort();
                thread.Join();
                logger.Info("NexoHttpServer stopped");
            }
            else
                logger.Info("NexoHttpServer not listening");

            // Cleared even when the server was not listening, so the next Create returns a fresh
            // server.
            Instance = null;
        }        

        /// <summary>
        /// Delivers a reply. The payload is read as UTF-8 XML, its MessageHeader DeviceID finds the
        /// pending request in ContextMap, and setting that request's event releases the worker
        /// blocked in MainSiteWorker. Returns true whether or not a match was found; malformed XML
        /// makes LoadXml throw to the caller.
        /// </summary>
        public bool Response(NexoMessage rsp)
        {
            var xmlDoc = new System.Xml.XmlDocument();
            xmlDoc.XmlResolver = null;
            xmlDoc.LoadXml(System.Text.Encoding.UTF8.GetString(rsp.Payload));
            var xmlnsManager = new XmlNamespaceManager(xmlDoc.NameTable);
            xmlnsManager.AddNamespace(string.Empty, xmlDoc.DocumentElement.NamespaceURI);
            var poi = xmlDoc.SelectSingleNode("/SaleToPOIResponse/MessageHeader/@DeviceID", xmlnsManager);

            if (poi != null)
            {
                HttpWorkerParameters ctx;
                // TryRemove lets each pending request be answered once; a second reply for the
                // same DeviceID finds nothing and is only logged.
                if (ContextMap.TryRemove(poi.Value, out ctx))
                {
                    // The message is stored before Set, so the woken worker sees it.
                    ctx.ResponseMessage = rsp;                    
                    ctx.WaitHandle.Set();                    
                }
                else
                    logger.Info("No context found for response!");
            }

            return true;
        }

        /// <summary>
        /// Each pass begins one asynchronous accept and waits for it to complete, so accepts happen
        /// one at a time while handling runs on pool threads. Any exception is logged and ends the
        /// thread.
        /// </summary>
        private void Run()
        {
            try
            {
                listener.Start();
                while (listener.IsListening)
                {
                    IAsyncResult context = listener.BeginGetContext(ListenerCallback, listener);
                    context.AsyncWaitHandle.WaitOne();                    
                }
            }
            catch (Exception e)
            {
                logger.Error("Listener threw " + e.Message);
            }
        }

        /// <summary>
        /// Completes one accept, then strips trailing path segments until the path plus a slash is
        /// a SitesPages key. No match answers 404; a match queues that worker with a new
        /// HttpWorkerParameters. Errors are logged at debug level.
        /// </summary>
        public static void ListenerCallback(IAsyncResult result)
        {
            {
                try
                {
                    HttpListener l = (HttpListener)result.AsyncState;
                    HttpListenerContext hlCtx = l.EndGetContext(result);
                    HttpListenerResponse resp = hlCtx.Response;

                    string url = hlCtx.Request.Url.AbsolutePath;
                    if (Config["LogTerminalHandler"] == "yes")
                    {
                        logger.Debug(string.Format("Terminal message. URL: {0}", hlCtx.Request.Url));
                    }
                    int lastIndex = url.Length;
                    // Trace for /EPASSaleToPOI/3.1/x: that path plus a slash is not a key, so it
                    // is cut at the last slash to /EPASSaleToPOI/3.1, which plus a slash matches.
                    // For /foo the last slash is at 0, so the path stays as it is and the loop
                    // ends with lastIndex 0.
                    while ((lastIndex > 0) && (!SitesPages.ContainsKey(url + "/")))
                    {
                        lastIndex = url.LastIndexOf('/');
                        if (lastIndex > 0)
                            url = url.Substring(0, lastIndex);
                    }
                    if (lastIndex == 0)
                    {
                        resp.StatusCode = (int)HttpStatusCode.NotFound;
                        resp.OutputStream.Close();
                    }
                    else
                    {
                        WaitCallback wc = SitesPages[url + "/"];
                        // Only the context is set here; the worker fills in the messages, the wait
                        // handle and ResponseRequired.
                        HttpWorkerParameters param = new HttpWorkerParameters { Ctx = hlCtx };
                        try
                        {                            
                            ThreadPool.QueueUserWorkItem(wc, param);                                                  
                        }
                        catch (Exception e)
                        {
                            logger.Info("Worker thread threw " + e.Message);
                        }
                    }
                }
                catch (Exception e)
                {                    
                    logger.Debug(e.Message);
                }
            }
        }

        /// <summary>
        /// Handles one request on a pool thread. The finally block closes the output stream on
        /// every path, including the early 503 return, which sends the response with the status set
        /// so far.
        /// </summary>
        private void MainSiteWorker(object paramObject)
        {
            var param = (HttpWorkerParameters)paramObject;
            var ctx = param.Ctx;
            try
            {
                logger.Debug(string.Format("{0} {1} Open", ctx.Request.RemoteEndPoint.Port, ctx.Request.RemoteEndPoint.Address));
                Stream iStream = ctx.Request.InputStream;
                Encoding encodingRequest = ctx.Request.ContentEncoding;
                // Decodes the body with the encoding the request declares.
                StreamReader readStream = new StreamReader(iStream, encodingRequest);
                Encoding sysEncoding = readStream.CurrentEncoding;
                string requestBody = readStream.ReadToEnd();
                if (Config["LogTerminalHandler"] == "yes")
                {
                    logger.Debug(string.Format("{0}, encoding: {1}, length: {2} System encoding: {3}", ctx.Request.RemoteEndPoint.Port, encodingRequest, requestBody.Length, sysEncoding));
                }
                // An empty body skips all parsing and is answered with the default status.
                if (requestBody.Length > 0)
                {
                    try
                    {                        
                        var xmlDoc = new System.Xml.XmlDocument();
                        xmlDoc.XmlResolver = null;
                        xmlDoc.LoadXml(requestBody);
                        var xmlnsManager = new XmlNamespaceManager(xmlDoc.NameTable);
                        xmlnsManager.AddNamespace(string.Empty, xmlDoc.DocumentElement.NamespaceURI);
                        string devId = "";
                        if (Config["LogTerminalHandler"] == "yes")
                        {
                            logger.Debug(string.Format("{0} RX: {1}", ctx.Request.RemoteEndPoint.Port, xmlDoc.OuterXml));
                        }                        
                        // A missing POIID becomes the empty string. A POIID with no receiver is
                        // routed to the first entry Terminals enumerates, and only an empty
                        // Terminals ends with 503.
                        var poiNode = xmlDoc.SelectSingleNode("/SaleToPOIRequest/MessageHeader/@POIID", xmlnsManager);
                        var myPOI = poiNode != null ? poiNode.Value : string.Empty;
                        if (!Terminals.ContainsKey(myPOI))
                        {
                            if (Terminals.Count == 0)
                            {
                                logger.Error("No terminal registered for incoming request.");
                                ctx.Response.StatusCode = (int)HttpStatusCode.ServiceUnavailable;
                                return;
                            }
                            myPOI = Terminals.First().Key;
                        }
                        // The status doubles as the wait flag: 200 is set only when a reply is
                        // expected and a DeviceID lets Response find this request. Without a
                        // DeviceID the status is 408 and there is no wait; when no reply is
                        // expected it is 204.
                        if (isResponseExpected(xmlDoc))
                        {
                            param.ResponseRequired = true;
                            var dev = xmlDoc.SelectSingleNode("/SaleToPOIRequest/MessageHeader/@DeviceID", xmlnsManager);
                            if (dev != null)
                            {
                                param.WaitHandle = new ManualResetEvent(false);
                                devId = dev.Value;
                                ContextMap.TryAdd(devId, param);
                                ctx.Response.StatusCode = (int)HttpStatusCode.OK;
                            }
                            else
                            {
                                ctx.Response.StatusCode = (int)HttpStatusCode.RequestTimeout;
                                logger.Error("No DeviceID present in message requiring response.");
                            }
                        }
                        else
                        {
                            ctx.Response.StatusCode = (int)HttpStatusCode.NoContent;
                        }
                        // The request is re-encoded as UTF-8 from the decoded string, whatever
                        // encoding it arrived in.
                        param.RequestMessage = new NexoMessage();
                        param.RequestMessage.Payload = UTF8Encoding.UTF8.GetBytes(requestBody);
                        if (Config["LogTerminalHandler"] == "yes")
                        {
                            logger.Debug(string.Format("{0} Enqueue for application: {1}", ctx.Request.RemoteEndPoint.Port, param.RequestMessage));
                        }                        
                        // The receiver's Q must already exist; once queued, the request is in that
                        // terminal's hands.
                        Terminals[myPOI].Q.Enqueue(param);
                        try
                        {
                            if (ctx.Response.StatusCode == (int)HttpStatusCode.OK)
                            {                                
                                // Waits in 100 ms slices; only Response setting the event ends the
                                // loop.
                                while (!param.WaitHandle.WaitOne(100))
                                {                                    
                                }
                                param.WaitHandle.Close();
                                param.WaitHandle.Dispose();
                                // An event set without a reply message yields 500.
                                if (param.ResponseMessage != null)
                                {
                                    ctx.Response.StatusCode = (int)HttpStatusCode.OK;
                                    // The length is set before the body is written, as
                                    // HttpListenerResponse requires.
                                    ctx.Response.ContentLength64 = param.ResponseMessage.Payload.Length;
                                    System.IO.Stream output = ctx.Response.OutputStream;
                                    ctx.Response.OutputStream.Write(param.ResponseMessage.Payload, 0, param.ResponseMessage.Payload.Length);
                                }
                                else
                                {
                                    ctx.Response.StatusCode = (int)HttpStatusCode.InternalServerError;
                                }

                            }
                            if (Config["LogTerminalHandler"] == "yes")
                            {
                                StringBuilder sb = new StringBuilder(string.Format("{0} Responding {1}", ctx.Request.RemoteEndPoint.Port, ctx.Response.StatusCode));
                                if (param.ResponseMessage != null)
                                {
                                    sb.Append(" TX: " + UTF8Encoding.UTF8.GetString(param.ResponseMessage.Payload));
                                }
                                logger.Debug(sb.ToString());
                            }
                        }
                        catch (Exception e)
                        {
                            logger.Debug(string.Format("{0} Exception while waiting for response: {1} ", ctx.Request.RemoteEndPoint.Port, e.Message));
                        }
                    }
                    catch (XmlException exc)
                    {
                        logger.Debug("Format error: " + exc.Message);
                    }
                }
            }
            finally
            {
                logger.Debug(string.Format("{0} Close", ctx.Request.RemoteEndPoint.Port));
                ctx.Response.OutputStream.Close();
            }
        }

        /// <summary>
        /// Decides whether the sender waits for a reply, checking in this order: TransmitRequest is
        /// true only when WaitResponseFlag is "true"; DisplayRequest is false; InputRequest is
        /// true; PrintRequest/PrintOutput is true when ResponseMode exists and is not
        /// "NotRequired". Any other message, or a missing attribute, gives false.
        /// </summary>
        bool isResponseExpected(XmlDocument xml)
        {
            bool retVal = false;
            XmlNamespaceManager xmlnsManager = new XmlNamespaceManager(xml.NameTable);
            xmlnsManager.AddNamespace(string.Empty, xml.DocumentElement.NamespaceURI);

            var node = xml.SelectSingleNode("SaleToPOIRequest/TransmitRequest");
            if (node != null)
            {
                var attr = node.Attributes.GetNamedItem("WaitResponseFlag");
                if (attr != null)
                {
                    var resp = attr.Value;
                    if (resp != null && resp == "true")
                    {
                        retVal = true;
                    }
                }
            }
            else if ((node = xml.SelectSingleNode("SaleToPOIRequest/DisplayRequest")) != null)
            {
            }
            else if ((node = xml.SelectSingleNode("SaleToPOIRequest/InputRequest")) != null)
            {
                retVal = true;
            }
            else if ((node = xml.SelectSingleNode("SaleToPOIRequest / PrintRequest / PrintOutput")) != null)
            {
                var attr = node.Attributes.GetNamedItem("ResponseMode");
                if (attr != null)
                {                    
                    if (attr.Value != "NotRequired") retVal = true;
                }
            }
            return retVal;
        }

    }

    /// <summary>
    /// Per-terminal inbox: MainSiteWorker enqueues one HttpWorkerParameters per request, and for
    /// requests waiting on a reply the HTTP exchange stays open until Response is called with a
    /// matching DeviceID.
    /// </summary>
    internal class NexoReceiverObj
    {
        internal ConcurrentQueue<HttpWorkerParameters> Q;
    }
}
