using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;

namespace Integration.Tests
{
    /// <summary>
    /// A one-request HTTP stand-in on 127.0.0.1 for the remote services: it records the request and
    /// answers with a fixed status and body.
    /// </summary>
    internal sealed class LocalHttpStandIn : IDisposable
    {
        private readonly HttpListener _http = new HttpListener();
        private readonly Task<string> _received;

        public string BaseUrl { get; private set; }

        /// <param name="anyHost">Also answer requests for other host names (the stand-in then serves as
        /// the HTTP proxy a test points WebRequest.DefaultWebProxy at).</param>
        public LocalHttpStandIn(int status, string reply, bool anyHost = false)
        {
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            var port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            BaseUrl = "http://127.0.0.1:" + port;
            _http.Prefixes.Add(anyHost ? "http://*:" + port + "/" : BaseUrl + "/");
            _http.Start();
            _received = Task.Run(() =>
            {
                var context = _http.GetContext();
                var body = new StreamReader(context.Request.InputStream).ReadToEnd();
                var seen = context.Request.HttpMethod + " " + (anyHost ? context.Request.Url.Host : "") + context.Request.Url.PathAndQuery + "\n" +
                           "Authorization: " + context.Request.Headers["Authorization"] + "\n" + body;
                var bytes = Encoding.UTF8.GetBytes(reply);
                context.Response.StatusCode = status;
                context.Response.ContentType = "application/json";
                context.Response.OutputStream.Write(bytes, 0, bytes.Length);
                context.Response.Close();
                return seen;
            });
        }

        /// <summary>Method, path, Authorization header and body of the request received.</summary>
        public string Received
        {
            get { return _received.Wait(10000) ? _received.Result : "(no request)"; }
        }

        public void Dispose()
        {
            _http.Close();
        }
    }
}
