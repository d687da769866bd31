using System;
using System.IO;
using System.Net;
using System.Net.Http;
using System.Reflection;
using System.Text;
using System.Threading.Tasks;
using QuaroLin;
using Xunit;

namespace PayTerminals.Tests
{
    /// <summary>
    /// Messages the terminal posts to QuaroLin's own listener (NexoHttpServer on TerminalRxPort),
    /// handed on to the host as display events.
    /// </summary>
    public class NexoTerminalMessageTests
    {
        private static string Display(string header, string text)
        {
            return "<SaleToPOIRequest>" + header +
                   "<DisplayRequest><DisplayOutput Device=\"CashierDisplay\" InfoQualify=\"Status\">" +
                   "<OutputContent OutputFormat=\"Text\"><OutputText>" + text + "</OutputText></OutputContent>" +
                   "</DisplayOutput></DisplayRequest></SaleToPOIRequest>";
        }

        [Fact]
        public async Task A_message_without_header_does_not_stop_the_next_display()
        {
            int port = NexoPaymentTests.FreePort();
            var pax = PAXTrmImp.Create(new LorbevelIfConfig { TerminalRxPort = port, UICulture = "sv-SE", LogPath = Path.GetTempPath() }, null);
            var shown = new TaskCompletionSource<string>();
            pax.OnTerminalDisplay += text => shown.TrySetResult(text);
            pax.Start(new SaleApplInfo { POIID = "POI-1", SaleCapabilities = "CashierDisplay" });
            try
            {
                using (var http = new HttpClient())
                {
                    string url = "http://127.0.0.1:" + port + "/EPASSaleToPOI/3.1/";
                    var bad = await http.PostAsync(url, new StringContent(Display("", "0,Lost"), Encoding.UTF8, "text/xml"));
                    Assert.Equal(HttpStatusCode.NoContent, bad.StatusCode);
                    await Task.Delay(500);

                    string header = "<MessageHeader MessageClass=\"Device\" MessageCategory=\"Display\" MessageType=\"Request\" DeviceID=\"1\" SaleID=\"1\" POIID=\"POI-1\"/>";
                    var good = await http.PostAsync(url, new StringContent(Display(header, "0,Insert card"), Encoding.UTF8, "text/xml"));
                    Assert.Equal(HttpStatusCode.NoContent, good.StatusCode);
                }
                Assert.Same(shown.Task, await Task.WhenAny(shown.Task, Task.Delay(10000)));
                Assert.Equal("Insert card", await shown.Task);
            }
            finally
            {
                // Not pax.Stop(): under Mono HttpListener.Abort leaves the listener thread's
                // BeginGetContext wait unsignalled and Stop would wait forever. The listener is
                // static; dropping it keeps the other terminals' Stop away from it.
                typeof(PAXTrmImp).GetField("listener", BindingFlags.NonPublic | BindingFlags.Static).SetValue(null, null);
            }
        }
    }
}
