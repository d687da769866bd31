/*
 * Runs the relay host for the desktop client on top of OnPremiseServerBase and adds address
 * lookup, database registration and automatic reconnection. Start asks the address service for
 * relay addresses for the known database IDs, opens the base host, registers the databases at
 * those addresses and subscribes to the status monitor's Disconnected event. A disconnect starts a
 * timer that calls ResetCallback repeatedly. ResetCallback cleans up and calls Start until a start
 * succeeds, then disposes the timer. Databases added to the collection later are registered at the
 * current addresses. Stop, Start, ResetCallback and OnDisconnected each wait up to ten seconds for
 * TransitionLock, and return without acting if they cannot take it.
 */
using System;
using System.Linq;
using System.Threading;
using Dapper.FluentMap;
using BELSAVEL.DesktopApplication.Configuration;
using Microsoft.ServiceBus;
using Rallavik.Online.Infrastructure;
using Rallavik.Online.Infrastructure.Authentication;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.Infrastructure.ServiceBus;
using Rallavik.Online.Infrastructure.ServiceBus.Enums;
using Rallavik.Online.Infrastructure.Utils;
using Rallavik.Online.OnlineBooking.Backend.Handlers;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.ServiceContracts.DesktopApplication.Client.v1;
using NotifyCollectionChangedEventArgs = System.Collections.Specialized.NotifyCollectionChangedEventArgs;

namespace Rallavik.Online.OnlineBooking.Backend.Azure
{
    public sealed class OnPremiseServer<TService, TContract> : OnPremiseServerBase<TService, TContract>,
        IOnPremiseServer<TService, TContract>
    {
        private static readonly ILog Logger = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

        /// <summary>
        /// A zero due time makes the first reconnect attempt run as soon as the timer is created.
        /// Later attempts follow every ReconnectInterval (30 s).
        /// </summary>
        private readonly TimeSpan ReconnectDueTime = TimeSpan.FromSeconds(0);
        private readonly DatabaseCollectionHandler _databaseCollectionHandler;
        private readonly IOnPremiseAddressService _onPremiseAddressService;
        private readonly TimeSpan ReconnectInterval = TimeSpan.FromSeconds(30);
        /// <summary>
        /// Serializes start, stop, reconnect and disconnect handling. Monitor locks are reentrant,
        /// so ResetCallback can call Start while it already holds this lock.
        /// </summary>
        private readonly object TransitionLock = new object();
        /// <summary>
        /// Non-null while a reconnect loop is active. OnDisconnected uses it as the flag that stops
        /// a second loop from starting.
        /// </summary>
        private Timer _reconnectTimer;
        private readonly IServiceBusAuthenticationService _serviceBusAuthenticationService;
        /// <summary>
        /// Builds an OnPremiseAddressService from the authentication handler and passes it to the
        /// main constructor.
        /// </summary>
        public OnPremiseServer(
            DatabaseCollectionHandler databaseCollectionHandler,
            IAuthenticationHandler authenticationHandler,
            IServiceBusAuthenticationService serviceBusAuthenticationService)
            : this(databaseCollectionHandler, new OnPremiseAddressService(authenticationHandler), serviceBusAuthenticationService)
        {
        }

        /// <summary>
        /// Casts the collection to INotifyCollectionChanged. A collection that does not implement
        /// it makes the cast throw InvalidCastException during construction.
        /// </summary>
        public OnPremiseServer(
            DatabaseCollectionHandler databaseCollectionHandler,
            IOnPremiseAddressService onPremiseAddressService,
            IServiceBusAuthenticationService serviceBusAuthenticationService) : base(serviceBusAuthenticationService)
        {
            _databaseCollectionHandler = databaseCollectionHandler;
            _onPremiseAddressService = onPremiseAddressService;

            ((System.Collections.Specialized.INotifyCollectionChanged)databaseCollectionHandler.DatabaseCollection).CollectionChanged += OnCollectionChanged;
        }

        /// <summary>
        /// Handles Add actions only; removals, replacements and resets are ignored. Before any
        /// addresses exist, nothing is registered here, and a later Start reads the whole
        /// collection anyway. Failures are logged as warnings and never reach the code that changed
        /// the collection.
        /// </summary>
        private void OnCollectionChanged(object sender, NotifyCollectionChangedEventArgs notifyCollectionChangedEventArgs)
        {
            if (notifyCollectionChangedEventArgs.Action != System.Collections.Specialized.NotifyCollectionChangedAction.Add)
                return;

            try
            {
                if (!OnPremiseAddresses.HasItems())
                {
                    Logger.Debug("Changed database collection but no endpoints exists to connect them to.");
                    return;
                }

                // Throws if a new item has no RallavikDatabaseID; the catch below turns that into a
                // warning.
                var databaseIDs = notifyCollectionChangedEventArgs.NewItems.Cast<RallavikDatabaseService>().Select(o => o.RallavikDatabaseID.Value).ToList();

                // Registers only the newly added IDs at the addresses already in use. The host is
                // not restarted.
                if (!_onPremiseAddressService.RegisterDatabasesAtAddresses(databaseIDs, OnPremiseAddresses))
                {
                    Logger.Warn("Could not register/connect newly added databases for onpremise server!");
                    return;
                }
            }
            catch (Exception ex)
            {
                Logger.Warn("Could not register/connect newly added databases for onpremise server!", ex);
            }
        }

        /// <summary>
        /// Removes the Disconnected handler before stopping the timer, so an Offline event raised
        /// while the host closes cannot start a new reconnect loop. If the lock is not obtained
        /// within ten seconds, nothing is stopped.
        /// </summary>
        public override void Stop()
        {
            if (!Monitor.TryEnter(TransitionLock, 10000))
            {
                Logger.Debug("More than one simultaneous attempt to access region in Cleanup()");
                return;
            }

            try
            {
                if (StatusMonitor != null)
                {
                    StatusMonitor.Disconnected -= OnDisconnected;
                }
                StopReconnectTimer();
                Cleanup();
            }
            finally
            {
                Monitor.Exit(TransitionLock);
            }
        }

        /// <summary>
        /// Expects the caller to hold TransitionLock. Closes the base host first and then
        /// deregisters the databases. OnPremiseAddresses is kept and is replaced on the next
        /// successful address lookup.
        /// </summary>
        private void Cleanup()
        {
            base.Stop();

            if (OnPremiseAddresses.HasItems())
            {
                _onPremiseAddressService.DeregisterDatabasesAtAddresses(OnPremiseAddresses);
            }

            if (StatusMonitor != null)
            {
                StatusMonitor.Disconnected -= this.OnDisconnected;
            }
        }

        /// <summary>
        /// Returns false when the lock is busy, when no addresses come back, or when opening or
        /// registration fails. Exceptions are logged and rethrown after the lock is released.
        /// </summary>
        public override bool Start(bool enableReconnect = true)
        {
            if (!Monitor.TryEnter(TransitionLock, 10000))
            {
                Logger.Debug("More than one simultaneous attemt to access region in Start()");
                return false;
            }

            try
            {
                // Passes the current database collection to OnlineBookingService before the host
                // opens, so the hosted service sees it.
                UpdateServicesOpusDatabaseReferences();

                // Skips null and empty IDs. For example, IDs {g1, null, Guid.Empty} yield [g1].
                var databaseIDs =
                    _databaseCollectionHandler.DatabaseCollection
                    .Where(d => d.RallavikDatabaseID.HasValue
                                && d.RallavikDatabaseID.Value != Guid.Empty)
                    .Select(d => d.RallavikDatabaseID.Value)
                    .ToList();
                Logger.Debug("Retriving onpremise addresses from online registration service...");
                SyncStatus.UpdateStatus(SyncStatus.Component.Server, "Initializing backend server. Please wait...");

                // UseHttpsChannels also selects the binding and connectivity mode in the base
                // class, so the address type and the transport stay in step.
                ChannelType channelType = UseHttpsChannels ? ChannelType.Https : ChannelType.Tcp;
                var newOnPremiseAddresses = _onPremiseAddressService.RequestServiceBusEndpointAddressesForDesktopClient(databaseIDs, channelType);

                // On this path the previous OnPremiseAddresses are left unchanged.
                if (!newOnPremiseAddresses.HasItems())
                {
                    Logger.Debug("No on-premise addresses received.");
                    return false;
                }

                // Must be set before base.Start, because OpenServer creates one endpoint for each
                // address-token pair derived from this list.
                OnPremiseAddresses = newOnPremiseAddresses;

                Logger.Debug("Starting OnPremise server using retrieved addresses...");
                SyncStatus.UpdateStatus(SyncStatus.Component.Server, "Starting backend server. Please wait...");

                var isStarted = base.Start();

                Logger.Debug("Asking Opus Online to verify client endpoint service...");
                SyncStatus.UpdateStatus(SyncStatus.Component.Server, "Verifying backend server connection. Please wait...");

                if (isStarted)
                {
                    // Registration runs only after the host is open. A failed registration makes
                    // Start return false but leaves the host open; during reconnection the next
                    // ResetCallback closes it through Cleanup.
                    isStarted = _onPremiseAddressService.RegisterDatabasesAtAddresses(databaseIDs, OnPremiseAddresses);
                }

                if (isStarted)
                {
                    Logger.Debug("Databases are registered online.");
                }
                else
                {
                    Logger.Debug("Unable to register databases online.");
                }

                if (isStarted && enableReconnect)
                {
                    // StatusMonitor is a new instance after each open. Removing the handler before
                    // adding it keeps exactly one subscription even when Start runs repeatedly.
                    // With enableReconnect false, no subscription is made.
                    StatusMonitor.Disconnected -= OnDisconnected;
                    StatusMonitor.Disconnected += OnDisconnected;
                }

                return isStarted;
            }
            catch (UnauthorizedAccessException e)
            {
                Logger.Warn(e.Message);
                throw;
            }
            catch (Exception ex)
            {
                Logger.Error("Could not start onpremise server.", ex);
                throw;
            }
            finally
            {
                Monitor.Exit(TransitionLock);
            }
        }

        private void UpdateServicesOpusDatabaseReferences()
        {
            OnlineBookingService.SetRallavikDatabaseServices(_databaseCollectionHandler.DatabaseCollection);
        }

        /// <summary>
        /// Timer callback that runs on a thread-pool thread. Exceptions are logged and swallowed,
        /// so the timer keeps firing and retries every 30 s until Start returns true.
        /// </summary>
        public void ResetCallback(object state)
        {
            if (!Monitor.TryEnter(TransitionLock, 10000))
            {
                Logger.Debug("More than one simultaneous attemt to access region in ResetCallback");
                return;
            }

            try
            {
                Cleanup();
                // Start takes TransitionLock again on the same thread, which succeeds at once
                // because the lock is reentrant.
                if (Start())
                {
                    Logger.Info("Service bus successfully reconnected. Shutting down reconnect timer.");
                    // Disposing the timer stops further ticks. Start has already re-subscribed to
                    // Disconnected, so a later disconnect can start a new loop.
                    StopReconnectTimer();
                }
            }
            catch (Exception ex)
            {
                Logger.Info("Exception caught in the connection restore callback. Message: " + ex.Message);
            }
            finally
            {
                Monitor.Exit(TransitionLock);
            }
        }

        /// <summary>
        /// Setting the field to null after Dispose is what allows OnDisconnected to create a new
        /// timer later.
        /// </summary>
        private void StopReconnectTimer()
        {
            if (_reconnectTimer != null)
            {
                _reconnectTimer.Dispose();
                _reconnectTimer = null;
            }
        }

        /// <summary>
        /// Handles the Offline notification from ConnectionStatusMonitor. If the lock is not
        /// obtained within ten seconds, this disconnect is dropped and no reconnect loop starts.
        /// </summary>
        public void OnDisconnected(object sender, EventArgs args)
        {
            if (!Monitor.TryEnter(TransitionLock, 10000))
            {
                Logger.Debug("More than one simultaneous attempt to access region in disconnected");
                return;
            }

            try
            {
                // Prevent multiple simultaneous reconnect attempts
                if (_reconnectTimer != null)
                {
                    Logger.Debug("Multiple attempt to set up reconnect timer. Skipping this one");
                    return;
                }

                Logger.Info("Service bus disconnect detected. Starting periodic reconnect attempts.");
                // The first callback runs immediately on a pool thread. It waits on TransitionLock
                // until this method releases it in the finally block.
                _reconnectTimer = new Timer(this.ResetCallback, null, ReconnectDueTime, ReconnectInterval);
            }
            finally
            {
                Monitor.Exit(TransitionLock);
            }
        }
    }
}
