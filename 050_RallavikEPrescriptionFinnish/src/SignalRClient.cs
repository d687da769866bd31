using Microsoft.AspNet.SignalR.Client;
using System;
using System.Threading;

namespace Rallavik.EPrescription.Finnish
{
    /// <summary>
    /// Client that can be used to connect and listen events from ERA SignalR server.
    /// </summary>
    public class SignalRClient
    {
        /// <summary>
        /// The connection to the ERA server used to connect / disconnect from it.
        /// </summary>
        private HubConnection _hubConnection;

        /// <summary>
        /// Gets or sets the server hub proxy used to listen method invocations
        /// from ERA server and connect / disconnect from it.
        /// </summary>
        private IHubProxy _proxy;

        /// <summary>
        /// Gets or sets the controller of Finnish code
        /// </summary>
        private FinnishEPrescriptionController _controller;

        /// <summary>
        /// This must match the hub name exposed by the server.
        /// </summary>
        public const string EraServerHubName = "events";
        /// <summary>
        /// This value is in milliseconds, so the connect wait is 10 s.
        /// </summary>
        public const int EraServerTimeout = 10000;


        /// <summary>
        /// Tries to create a connection and hub proxy with ERA server.
        /// This will start the listening methods specific to Finnish code.
        /// Does nothing if a connection is already active.
        /// </summary>
        /// <param name="controller">The Finnish controller instance used to monitor the changes.</param>
        /// <param name="sessionId">The service event id this client is listening</param>
        internal void StartClient(FinnishEPrescriptionController controller, string sessionId)
        {
            // A connection that is connecting, connected or reconnecting counts as active. Only a
            // missing or disconnected one is replaced.
            if (_hubConnection != null && _hubConnection.State != ConnectionState.Disconnected)
                return;

            _controller = controller;

            // start the signalR client in own thread and return the control.
            var signalRClientThread = new Thread(StartSignalRClient);
            // As a background thread, it cannot keep the process alive at exit.
            signalRClientThread.IsBackground = true;
            signalRClientThread.Start(sessionId);
        }


        /// <summary>
        /// Connects to the server using SignalR protocol.
        /// Configures the methods and events used when receiving events from ERA server.
        /// </summary>
        private void StartSignalRClient(object sessionIdObj)
        {
            try
            {
                string sessionId = (string)sessionIdObj;

                _hubConnection = new HubConnection(GetEraBaseUrl());
                _proxy = _hubConnection.CreateHubProxy(EraServerHubName);
                // The handler is attached before Start so that no event arriving right after
                // connecting is lost.
                _proxy.On("receiveEvent", d => OnEventReceived(d));

                // Wait returns false on timeout instead of throwing. Only a connect failure
                // reaches the catch below.
                _hubConnection.Start().Wait(EraServerTimeout);

                // The server only routes events for this session after register is called.
                _proxy.Invoke("register", sessionId);
            }
            catch (Exception)
            // catch all to avoid any exceptions to terminate parent
            // pharmacist project.
            {
                // The fields are cleared so the next StartClient sees no active connection and
                // tries again.
                _hubConnection = null;
                _proxy = null;
            }
        }

        private string GetEraBaseUrl()
        {
            string url = FinnishEPrescriptionController.UserDefinedBaseUri;
            // This guarantees a trailing slash, for example "base" becomes "base/". An empty value
            // makes Substring throw, and the caller's catch turns that into no connection.
            if (url.Substring(url.Length - 1) != "/")
            {
                url += "/";
            }

            return url;
        }

        /// <summary>
        /// The method that is called when ERA server notifies us sent prescription
        /// has failed in Kapa server. Checks the event content and notifies the Finnish controller
        /// of error.
        /// </summary>
        /// <param name="d">Dynamic object containing "ID", "time" and "data" fields</param>
        private void OnEventReceived(dynamic d)
        {
            try
            {
                // The event is acknowledged by its ID before the updates are checked.
                _proxy.Invoke("eventReceived", d.ID);

                _controller.CheckForUpdates();
            }
            catch (Exception e)
            {
                // This handler runs on a SignalR thread rather than the UI thread. Errors are
                // shown here instead of being thrown into the SignalR client.
                DialogService.ShowError("Error in OnEventReceived (signalR): " + e.Message);
            }
        }

        /// <summary>
        /// Stops the client, unsubscribes from SignalR proxy method invocations
        /// used to send server-side events. Also stops the underlying connection.
        /// </summary>
        public void StopClient(bool showError = true)
        {
            try
            {
                if (_hubConnection != null && _hubConnection.State != ConnectionState.Disconnected)
                {
                    _hubConnection.Stop();
                }
            }
            catch (Exception e)
            {
                // Pass false to stop silently.
                if (showError)
                {
                    DialogService.ShowError("Error in StopClient (signalR): " + e.Message);
                }
            }
            finally
            {
                // The fields are cleared even when Stop throws, so StartClient can always
                // reconnect afterwards.
                _hubConnection = null;
                _proxy = null;
            }
        }
    }
}
