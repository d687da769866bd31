/*
 * Checks how KprApiClient turns an HTTP 429 answer into either a KprThrottleException or a plain
 * WebException. CallThrottledApi serves a single 429 reply from a background HttpListener task on
 * a free local port. It records what the client call throws and waits for that task before
 * returning the exception.
 */
using System;
using System.Net;
using System.Net.Sockets;
using System.Threading;
using System.Threading.Tasks;
using Rallavik.Kpr;
using Xunit;

namespace Rallavik.ServiceModules.Tests
{
    public class KprThrottleTests
    {
        /// <summary>
        /// A stand-in for the KPR cloud API on this machine that answers every request with 429
        /// and the given Retry-After header (none when null).
        /// </summary>
        private static Exception CallThrottledApi(string retryAfter)
        {
            // Port 0 makes the OS pick a free port. The probe listener is stopped at once so that
            // HttpListener can bind the same number.
            var probe = new TcpListener(IPAddress.Loopback, 0);
            probe.Start();
            var port = ((IPEndPoint)probe.LocalEndpoint).Port;
            probe.Stop();
            using (var listener = new HttpListener())
            {
                listener.Prefixes.Add("http://localhost:" + port + "/");
                listener.Start();
                var server = Task.Run(() =>
                {
                    var context = listener.GetContext();
                    context.Response.StatusCode = 429;
                    if (retryAfter != null) context.Response.Headers["Retry-After"] = retryAfter;
                    context.Response.Close();
                });
                var error = Record.Exception(() => KprApiClient.GetDiagnosisWatermarkForClinic("http://localhost:" + port + "/", "key", 1, false, CancellationToken.None));
                // The wait is capped at five seconds, so a server task still blocked in GetContext
                // cannot hang the test.
                server.Wait(5000);
                return error;
            }
        }

        [Fact]
        public void RetryAfterIsClampedBetweenFifteenMinutesAndTwelveHours()
        {
            // 60 seconds is under the floor, so RetryAfter is raised to 15 minutes while the raw
            // header text is kept as it was. BlockedUntilUtc therefore lies about 15 minutes
            // ahead.
            var shortWait = Assert.IsType<KprThrottleException>(CallThrottledApi("60"));
            Assert.Equal(TimeSpan.FromMinutes(15), shortWait.RetryAfter);
            Assert.Equal("60", shortWait.RetryAfterHeaderValue);
            Assert.InRange(shortWait.BlockedUntilUtc - DateTimeOffset.UtcNow, TimeSpan.FromMinutes(14), TimeSpan.FromMinutes(15));

            Assert.Equal(TimeSpan.FromHours(2), Assert.IsType<KprThrottleException>(CallThrottledApi("7200")).RetryAfter);
            // 7200 seconds is two hours, inside the range, and is kept. 172800 seconds is 48 hours
            // and is cut to 12.
            Assert.Equal(TimeSpan.FromHours(12), Assert.IsType<KprThrottleException>(CallThrottledApi("172800")).RetryAfter);
        }

        [Fact]
        public void A429WithoutAUsableRetryAfterIsAPlainHttpFailure()
        {
            Assert.IsType<WebException>(CallThrottledApi(null));
            // A missing header and a zero value both give WebException, not KprThrottleException.
            Assert.IsType<WebException>(CallThrottledApi("0"));
        }
    }
}
