using System;
using System.Net;
using System.Net.Http;
using System.Net.Sockets;
using System.Threading.Tasks;
using Rallavik.Online.Infrastructure.Extensions;
using Xunit;

namespace OnlineBooking.Tests
{
    /// <summary>
    /// A PATCH to the cloud API that gets no answer in time fails instead of passing for a success.
    /// </summary>
    public class HttpClientExtensionsTests
    {
        [Fact]
        public async Task A_PATCH_that_times_out_fails()
        {
            // The server takes the connection and never answers.
            var server = new TcpListener(IPAddress.Loopback, 0);
            server.Start();
            try
            {
                var port = ((IPEndPoint)server.LocalEndpoint).Port;
                using (var client = new HttpClient { BaseAddress = new Uri("http://127.0.0.1:" + port + "/api/"), Timeout = TimeSpan.FromMilliseconds(500) })
                {
                    await Assert.ThrowsAsync<TaskCanceledException>(() => client.PatchAsync("DesktopClientAddresses/DeregisterDatabases"));
                    await Assert.ThrowsAsync<TaskCanceledException>(() => client.PatchJsonAsync("DesktopClientAddresses/RegisterDatabases", new { Databases = new[] { Guid.Empty } }));
                }
            }
            finally
            {
                server.Stop();
            }
        }
    }
}
