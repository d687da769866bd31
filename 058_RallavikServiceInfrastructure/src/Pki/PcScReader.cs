/*
 * Watches PC/SC smart card readers at system scope and pushes their state to every client of
 * PkiReaderHub. The constructor starts a device monitor whose Initialized and StatusChanged events
 * connect the first available reader. Connecting creates a card monitor for that one reader and
 * forwards card insert and remove events. When the monitored reader is detached, that monitor is
 * cancelled and disposed. Only one reader is watched at a time, held in _readerMonitor, and
 * Dispose tears down both monitors.
 */
using System;
using System.Linq;
using System.Threading.Tasks;
using Microsoft.AspNetCore.SignalR;
using Microsoft.Extensions.DependencyInjection;
using Rallavik.Service.Domain.Features.Pki;
using PCSC.Monitoring;
using Serilog;

namespace Rallavik.Service.Infrastructure.Pki
{
    // ReSharper disable once ClassNeverInstantiated.Global
    public class PcScReader : ISmartCardReader, IDisposable
    {
        /// <summary>
        /// Reader attach/detach monitor, set in the constructor and nulled on dispose.
        /// </summary>
        private IDeviceMonitor _monitor;
        /// <summary>
        /// Card monitor for the single connected reader; null when none is connected.
        /// </summary>
        private ISCardMonitor _readerMonitor;
        private readonly IHubContext<PkiReaderHub, IPkiReaderHub> _hub;
        private bool _disposed;

        public PcScReader(IServiceProvider provider)
        {
            _hub = provider.GetRequiredService<IHubContext<PkiReaderHub, IPkiReaderHub>>();

            var factory = DeviceMonitorFactory.Instance;
            _monitor = factory.Create(PCSC.SCardScope.System);

            _monitor.Initialized += async (sender, e) =>
            {
                await InitializedAsync(e);
            };
            _monitor.StatusChanged += async (sender, e) =>
            {
                await StatusChangedAsync(e);
            };

            _monitor.MonitorException += (sender, e) =>
            {
                Log.Error($"PS-SC Device monitor exception: {e.Exception}");
            };

            // Handlers are attached before Start, so they are already in place when the monitor
            // begins raising events.
            _monitor.Start();
        }

        private async Task InitializedAsync(DeviceChangeEventArgs e)
        {
            Log.Information("Current connected readers: " + string.Join(',', e.AllReaders));
            // Only the first reader is connected. With no readers FirstOrDefault gives null, and
            // ConnectReaderAsync returns without doing anything.
            var primaryReaderName = e.AllReaders.FirstOrDefault();
            await ConnectReaderAsync(primaryReaderName);
        }

        private async Task StatusChangedAsync(DeviceChangeEventArgs e)
        {
            // Only a detach of the reader being monitored matters. Clients get Detached before the
            // monitor is released, and the loop stops at the first match.
            if (_readerMonitor is {Monitoring: true})
            {
                foreach (var deviceName in e.DetachedReaders)
                {
                    if (_readerMonitor.ReaderNames.Contains(deviceName))
                    {
                        await _hub.Clients.All.ReceiveDeviceStatus(PkiDeviceState.Detached);
                        DetachReader();
                        break;
                    }
                }
            }

            // After any detach handling, the first newly attached reader (if any) is connected in
            // the same event.
            var primaryReaderName = e.AttachedReaders.FirstOrDefault();
            await ConnectReaderAsync(primaryReaderName);
        }

        private async Task ConnectReaderAsync(string readerName)
        {
            if (string.IsNullOrWhiteSpace(readerName))
            {
                return;
            }

            // Continue using currently initiated monitor
            if (_readerMonitor is {Monitoring: true} && _readerMonitor.ReaderNames.Contains(readerName))
            {
                return;
            }

            // Clients are told Attached before the card monitor is created and started.
            await _hub.Clients.All.ReceiveDeviceStatus(PkiDeviceState.Attached);

            var monitorFactory = MonitorFactory.Instance;
            _readerMonitor = monitorFactory.Create(PCSC.SCardScope.System);
            _readerMonitor.CardInserted += async (sender, e) =>
            {
                await _hub.Clients.All.ReceiveDeviceStatus(PkiDeviceState.CardInserted);
            };
            _readerMonitor.CardRemoved += async (sender, e) =>
            {
                await _hub.Clients.All.ReceiveDeviceStatus(PkiDeviceState.CardRemoved);
            };

            _readerMonitor.Start(readerName);
        }

        /// <summary>
        /// Cancels, disposes and clears the card monitor, so later checks of _readerMonitor see no
        /// active reader.
        /// </summary>
        private void DetachReader()
        {
            _readerMonitor.Cancel();
            _readerMonitor.Dispose();
            _readerMonitor = null;
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// A second call returns at once because of _disposed. The reader monitor is released
        /// before the device monitor.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (_disposed)
            {
                return;
            }

            if (disposing)
            {
                // Dispose managed state (managed objects).
                if (_readerMonitor != null)
                {
                    DetachReader();
                }

                _monitor.Dispose();
                _monitor = null;
            }

            _disposed = true;
        }
    }
}
