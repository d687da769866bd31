using System;
using System.Collections.Generic;
using System.Net;
using System.Net.Sockets;
using System.Threading.Tasks;
using Rallavik.Online.OnlineBooking.Backend.ServiceProxies;
using Xunit;

namespace OnlineBooking.Tests
{
    /// <summary>
    /// The backend's cloud API clients renew their token once when a request is refused, and retry the request once.
    /// </summary>
    public class AuthenticatedWebApiClientBaseTests
    {
        [Fact]
        public void A_refused_token_renewal_fails_the_request_at_once()
        {
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            var port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            var api = new Uri("http://localhost:" + port + "/api/");
            var paths = new List<string>();
            var listener = new HttpListener();
            listener.Prefixes.Add(api.GetLeftPart(UriPartial.Authority) + "/");
            listener.Start();
            // The cloud API refuses every request; after a few it stops answering, so a client that keeps renewing ends.
            var server = Task.Run(() =>
            {
                while (paths.Count < 5)
                {
                    var context = listener.GetContext();
                    lock (paths) paths.Add(context.Request.Url.AbsolutePath);
                    context.Response.StatusCode = 401;
                    context.Response.Close();
                }
                listener.Close();
            });
            try
            {
                using (var client = new SubdomainClient(api, "SharedAccessSignature expired"))
                {
                    Assert.Throws<UnauthorizedAccessException>(() => client.GetSubdomains());
                }
                lock (paths) Assert.Equal(new[] { "/api/Subdomain", "/api/authentication/backend/token/renew" }, paths);
            }
            finally
            {
                if (listener.IsListening) listener.Close();
            }
        }
    }
}
