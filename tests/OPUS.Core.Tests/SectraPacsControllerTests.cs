using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;
using OPUS.BusinessLogic.Controllers;
using Xunit;

namespace OPUS.Core.Tests
{
    public class SectraPacsControllerTests
    {
        // A PACS on this machine that reads one framed message, answers with reply (null: no answer) and hangs up.
        private static int Send(string reply)
        {
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            var server = Task.Run(() =>
            {
                using (var client = listener.AcceptTcpClient())
                {
                    var stream = client.GetStream();
                    var buffer = new byte[1024];
                    int read;
                    while ((read = stream.Read(buffer, 0, buffer.Length)) > 0 && System.Array.IndexOf(buffer, (byte)0x1C, 0, read) < 0) { }
                    if (reply != null)
                    {
                        byte[] data = Encoding.Default.GetBytes((char)0x0B + reply + (char)0x1C + (char)0x0D);
                        stream.Write(data, 0, data.Length);
                    }
                }
            });
            try
            {
                return new SectraPacsController().SendMessage("MSH|^~\\&|OPUS|CLINIC|PACS|SECTRA|20240305||ORM^O01|1|P|2.3", "127.0.0.1", ((IPEndPoint)listener.LocalEndpoint).Port);
            }
            finally
            {
                server.Wait(5000);
                listener.Stop();
            }
        }

        // The mismatch text past the first 256 bytes of the acknowledgement still counts, and a PACS that hangs up
        // without answering has not received the message.
        [Fact]
        public void LongMismatchAcknowledgementAndNoAnswerAreNotReportedAsReceived()
        {
            string ack = "MSH|^~\\&|SECTRA|PACS|OPUS|CLINIC|20240305||ACK^O01|1|P|2.3\rMSA|AE|1|" + new string(' ', 240) + "Patient data mismatch";

            Assert.Equal(3, Send(ack));
            Assert.Equal(2, Send(null));
        }
    }
}
