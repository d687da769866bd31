// Stand-in for PCSC (pcsc-sharp) PCSC.Monitoring: device and card monitors of the PC/SC smart-card service.
// No PC/SC service or reader is on this machine: a started device monitor reports the readers it was given (none by default).
using System;
using System.Collections.Generic;
using System.Linq;

namespace PCSC
{
    public enum SCardScope
    {
        User = 0,
        Terminal = 1,
        System = 2
    }
}

namespace PCSC.Monitoring
{
    public class DeviceChangeEventArgs : EventArgs
    {
        public DeviceChangeEventArgs(IEnumerable<string> allReaders, IEnumerable<string> attachedReaders, IEnumerable<string> detachedReaders)
        {
            AllReaders = allReaders.ToList();
            AttachedReaders = attachedReaders.ToList();
            DetachedReaders = detachedReaders.ToList();
        }

        public IEnumerable<string> AllReaders { get; }
        public IEnumerable<string> AttachedReaders { get; }
        public IEnumerable<string> DetachedReaders { get; }
    }

    public class DeviceMonitorExceptionEventArgs : EventArgs
    {
        public DeviceMonitorExceptionEventArgs(Exception exception)
        {
            Exception = exception;
        }

        public Exception Exception { get; }
    }

    public delegate void DeviceChangeEvent(object sender, DeviceChangeEventArgs e);
    public delegate void DeviceMonitorExceptionEvent(object sender, DeviceMonitorExceptionEventArgs args);

    public interface IDeviceMonitor : IDisposable
    {
        event DeviceChangeEvent Initialized;
        event DeviceChangeEvent StatusChanged;
        event DeviceMonitorExceptionEvent MonitorException;
        void Start();
        void Cancel();
    }

    public class DeviceMonitor : IDeviceMonitor
    {
        private readonly List<string> _readers;

        /// <summary>
        /// Takes the readers to report instead of a context factory, unlike the pcsc-sharp
        /// constructor; DeviceMonitorFactory passes none.
        /// </summary>
        public DeviceMonitor(SCardScope scope, IEnumerable<string> readers = null)
        {
            Scope = scope;
            _readers = readers?.ToList() ?? new List<string>();
        }

        public SCardScope Scope { get; }

        public event DeviceChangeEvent Initialized;
        public event DeviceChangeEvent StatusChanged;
        public event DeviceMonitorExceptionEvent MonitorException;

        public void Start()
        {
            // Raises Initialized at once on the calling thread, with the given readers as both all
            // and attached. No thread watches the service, so StatusChanged and MonitorException
            // are never raised and Cancel has nothing to stop.
            Initialized?.Invoke(this, new DeviceChangeEventArgs(_readers, _readers, Array.Empty<string>()));
        }


        public void Cancel()
        {
        }

        public void Dispose()
        {
            Cancel();
        }
    }

    public class DeviceMonitorFactory
    {
        public static readonly DeviceMonitorFactory Instance = new DeviceMonitorFactory();

        public IDeviceMonitor Create(SCardScope scope) => new DeviceMonitor(scope);
    }

    public class CardStatusEventArgs : EventArgs
    {
        public CardStatusEventArgs(string readerName)
        {
            ReaderName = readerName;
        }

        public string ReaderName { get; }
    }

    public class CardInsertedEventArgs : CardStatusEventArgs
    {
        public CardInsertedEventArgs(string readerName) : base(readerName) { }
    }

    public class CardRemovedEventArgs : CardStatusEventArgs
    {
        public CardRemovedEventArgs(string readerName) : base(readerName) { }
    }

    public delegate void CardInsertedEvent(object sender, CardStatusEventArgs e);
    public delegate void CardRemovedEvent(object sender, CardStatusEventArgs e);

    public interface ISCardMonitor : IDisposable
    {
        event CardInsertedEvent CardInserted;
        event CardRemovedEvent CardRemoved;
        string[] ReaderNames { get; }
        bool Monitoring { get; }
        void Start(string readerName);
        void Cancel();
    }

    public class SCardMonitor : ISCardMonitor
    {
        public SCardMonitor(SCardScope scope)
        {
            Scope = scope;
        }

        public SCardScope Scope { get; }
        public string[] ReaderNames { get; private set; } = Array.Empty<string>();
        public bool Monitoring { get; private set; }

        public event CardInsertedEvent CardInserted;
        public event CardRemovedEvent CardRemoved;

        /// <summary>
        /// Only records the reader and sets the flag, so card events are never raised; pcsc-sharp's
        /// monitor watches the reader on its own thread.
        /// </summary>
        public void Start(string readerName)
        {
            ReaderNames = new[] { readerName };
            Monitoring = true;
        }


        public void Cancel()
        {
            Monitoring = false;
        }

        public void Dispose()
        {
            Cancel();
        }
    }

    public class MonitorFactory
    {
        public static readonly MonitorFactory Instance = new MonitorFactory();

        public ISCardMonitor Create(SCardScope scope) => new SCardMonitor(scope);
    }
}
