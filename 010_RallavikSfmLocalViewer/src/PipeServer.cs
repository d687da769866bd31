/*
 * Serves one client at a time on a named pipe built from a prefix and the startup id. It reads a
 * single request line, passes it to the main window's NavigateAsync and writes the reply line back
 * on the same connection. TrySendAsync pushes events the other way, by connecting as a client to a
 * differently named pipe with the same id.
 */
using System;
using System.IO;
using System.IO.Pipes;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using System.Windows;

namespace Rallavik.SfmLocalViewer
{
    public class PipeServer
    {
        /// <summary>
        /// Static so MainWindow can use it for its profile name. Constructing a server overwrites
        /// it.
        /// </summary>
        public static string PipeGuid;
        private readonly CancellationTokenSource _cts;
        private NamedPipeServerStream _server;
        
        public PipeServer(string pipeGuid)
        {
            PipeGuid = pipeGuid;
            _cts = new CancellationTokenSource();
        }

        public async Task StartAsync()
        {
            var shouldStop = false;
            while (!_cts.IsCancellationRequested)
            {
                // A new instance is created for each connection because HandleClientAsync disposes
                // the pipe it serves.
                _server = new NamedPipeServerStream("v7-SFM" + PipeGuid, PipeDirection.InOut, NamedPipeServerStream.MaxAllowedServerInstances, PipeTransmissionMode.Byte, PipeOptions.Asynchronous);
                
                try
                {
                    await _server.WaitForConnectionAsync(_cts.Token);
                    await this.HandleClientAsync(_server);
                }
                catch (OperationCanceledException)
                {
                    // Cancellation disposes the server and ends the loop. Other errors are logged,
                    // and the loop waits for the next client.
                    shouldStop = true;
                }
                catch(Exception e)
                {
                    Console.WriteLine("Error: " + e.Message);
                }

                if (shouldStop)
                {
                    await StopAsync();
                    break;
                }
            }
        }

        public Task StopAsync()
        {
            _server.Dispose();
            return Task.CompletedTask;
        }

        private async Task HandleClientAsync(NamedPipeServerStream pipe)
        {
            using (pipe)
            using (var reader = new StreamReader(pipe, Encoding.UTF8))
            {
                // The request must be one newline-terminated line. A blank line or end of stream
                // closes the connection with no reply.
                var message = await reader.ReadLineAsync();

                if (string.IsNullOrWhiteSpace(message))
                {
                    return;
                }

                // The reply comes only after NavigateAsync returns, which can take up to its
                // two-minute timeout.
                var response = await (Application.Current.MainWindow as MainWindow ?? new MainWindow()).NavigateAsync(message);
                using (var writer = new StreamWriter(pipe, Encoding.UTF8) { AutoFlush = true })
                {
                    await writer.WriteLineAsync(response);
                }
            }
        }
        
        public static async Task TrySendAsync(string json)
        {
            try
            {
                using (var pipeClient = new NamedPipeClientStream(".", "SFM-v7" + PipeGuid, PipeDirection.Out, PipeOptions.Asynchronous))
                {
                    Console.WriteLine("Connecting to server...");
                    // Waits up to 4000 ms for a listener. A failed connection is only logged, so
                    // the event is dropped.
                    await pipeClient.ConnectAsync(4000);
                    using (var writer = new StreamWriter(pipeClient, Encoding.UTF8))
                    {
                        writer.AutoFlush = true;
                        await writer.WriteLineAsync(json);
                    }
                }
            }
            catch(Exception e)
            {
                Console.WriteLine("Error: " + e.Message);
            }
        }
    }
}
