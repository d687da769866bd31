using System.Net;
using System.Net.Sockets;
using OPUS.General;
using OPUS.Main;
using Xunit;

namespace OPUS.Global.Tests
{
    public class CommunicationTests
    {
        [Fact]
        public void AMessengerServerThatDoesNotAnswerGivesAConnectionFailure()
        {
            // A port on this machine that nothing listens on.
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            int port = ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();

            var ex = Assert.Throws<OpusException>(() => new Communication().Connect("127.0.0.1", port));
            Assert.Equal(OpusExceptionType.ConnectionFailed, ex.ExceptionType);
            Assert.Equal("Could not connect to Opus Messenger Server", ex.Message);
        }
    }
}
