/*
 * Logs the connection status changes reported by the ConnectionStatusBehavior found on a service
 * host's endpoints, and raises Disconnected when a change is Offline. The constructor looks up the
 * behavior and attaches three handlers. Each handler writes a warning that includes the sender's
 * last error. Shutdown detaches the same three handlers, so once it is called no further logging
 * or Disconnected events come from this instance.
 */
using System;
using System.ServiceModel;
using System.ServiceModel.Description;
using System.Text;
using Microsoft.ServiceBus;
using Rallavik.Online.Infrastructure.Logging;
using MethodBase = System.Reflection.MethodBase;

namespace Rallavik.Online.OnlineBooking.Backend.Azure
{
    public sealed class ConnectionStatusMonitor
    {
        private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);
        private readonly ConnectionStatusBehavior _connectionBehavior;
        private ServiceHost _host;
        private readonly TimeSpan _defaultTimerDelay = new TimeSpan(0, 0, 0, 10);
        private TimeSpan _currentTimerDelay = new TimeSpan(0, 0, 0, 10);

        /// <summary>
        /// Throws ArgumentNullException for a null host. When no ConnectionStatusBehavior is found,
        /// no handlers are attached and Disconnected is never raised.
        /// </summary>
        public ConnectionStatusMonitor(ServiceHost host)
        {
            _host = host ?? throw new ArgumentNullException(nameof(host));
            foreach (var serviceEndpoint in _host.Description.Endpoints)
            {
                _connectionBehavior = serviceEndpoint.Behaviors.Find<ConnectionStatusBehavior>();
            }

            if (_connectionBehavior != null)
            {
                _connectionBehavior.Offline += StatusBehaviorOnOffline;
                _connectionBehavior.Online += StatusBehaviorOnOnline;
                _connectionBehavior.Connecting += StatusBehaviorOnConnecting;
            }
        }

        /// <summary>
        /// Raised with this monitor as sender, after the Offline warning has been logged.
        /// Connecting and Online transitions do not raise it.
        /// </summary>
        public event EventHandler Disconnected;

        /// <summary>
        /// Does nothing when no behavior was found. Repeated calls do no harm, because removing a
        /// handler that is not attached is a no-op.
        /// </summary>
        public void Shutdown()
        {
            if (_connectionBehavior != null)
            {
                _connectionBehavior.Offline -= StatusBehaviorOnOffline;
                _connectionBehavior.Online -= StatusBehaviorOnOnline;
                _connectionBehavior.Connecting -= StatusBehaviorOnConnecting;
            }
        }

        private void StatusBehaviorOnConnecting(object sender, EventArgs eventArgs)
        {
            LogConnectionStatus(sender, "Connecting");
        }

        private void StatusBehaviorOnOnline(object sender, EventArgs eventArgs)
        {
            LogConnectionStatus(sender, "Online");
        }

        private void StatusBehaviorOnOffline(object sender, EventArgs eventArgs)
        {
            LogConnectionStatus(sender, "Offline");

            // Null-conditional invoke, so an Offline transition with no subscribers only logs.
            Disconnected?.Invoke(this, EventArgs.Empty);
        }

        /// <summary>
        /// Senders that do not implement IConnectionStatus are ignored and nothing is logged.
        /// Otherwise the status and LastError are combined into one multi-line warning.
        /// </summary>
        private void LogConnectionStatus(object sender, string status)
        {
            var connectionStatus = sender as IConnectionStatus;
            if (connectionStatus == null)
            {
                return;
            }

            var sb = new StringBuilder();
            sb.Append("Opus Client connection status: ");
            sb.AppendLine(status);
            sb.AppendLine("Last error: " + connectionStatus.LastError);

            Logger.Warn(sb.ToString());
        }
    }
}
