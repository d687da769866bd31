/*
 * Exercise the messenger client's two failure paths on real loopback sockets: a connect to a port
 * nobody listens on, and a receive loop fed one SOAP-serialized object of a type it does not
 * accept. Both surface as OpusException, the second wrapping the formatter's
 * SerializationException.
 */
using System.Collections.Specialized;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Formatters.Soap;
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
            // Binding to port 0 lets the system pick a free port; stopping the listener right away
            // leaves that port closed, so the connect is refused rather than left waiting.
            listener.Start();
            int port = ((IPEndPoint)listener.LocalEndpoint).Port;
            listener.Stop();

            var ex = Assert.Throws<OpusException>(() => new Communication().Connect("127.0.0.1", port));
            Assert.Equal(OpusExceptionType.ConnectionFailed, ex.ExceptionType);
            Assert.Equal("Could not connect to Opus Messenger Server", ex.Message);
        }
    
        [Fact]
        public void AMessageOfAnotherTypeIsRefusedBeforeItIsBuilt()
        {
            var listener = new TcpListener(IPAddress.Loopback, 0);
            listener.Start();
            try
            {
                var communication = new Communication();
                communication.ConnectToServer("127.0.0.1", ((IPEndPoint)listener.LocalEndpoint).Port);
                using (TcpClient server = listener.AcceptTcpClient())
                {
                    // A StringCollection stands for a message of another type; the inner
                    // SerializationException asserted below shows the formatter refused it while
                    // reading.
                    new SoapFormatter().Serialize(server.GetStream(), new StringCollection());
                    // Shutting down the send side ends the stream after this one object, so the
                    // loop has no further data to wait on.
                    server.Client.Shutdown(SocketShutdown.Send);

                    // the receive loop, run here on the test's thread
                    var ex = Assert.Throws<TargetInvocationException>(() => typeof(Communication).GetMethod("ReceiveFromServer", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(communication, null));
                    var lost = Assert.IsType<OpusException>(ex.InnerException);
                    Assert.Equal("Opus Messenger Server connection lost", lost.Message);
                    Assert.IsType<SerializationException>(lost.InnerException);
                }
            }
            finally
            {
                listener.Stop();
            }
        }
    }
}
