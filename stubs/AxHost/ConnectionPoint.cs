// Stands in for a COM connection point of an ActiveX control (IConnectionPoint): keeps the sinks advised for
// one event interface so that a control's stand-in can raise its events to them.
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;

namespace AxHosting
{
    public sealed class ConnectionPoint : IConnectionPoint
    {
        private readonly IConnectionPointContainer container;
        private readonly Type eventInterface;
        private readonly Dictionary<int, object> sinks = new Dictionary<int, object>();
        private int nextCookie = 1;

        public ConnectionPoint(IConnectionPointContainer container, Type eventInterface)
        {
            this.container = container;
            this.eventInterface = eventInterface;
        }

        public Type EventInterface { get { return eventInterface; } }

        /// <summary>The advised sinks, in order, as the event interface.</summary>
        public IEnumerable<T> Sinks<T>() where T : class
        {
            foreach (object sink in new List<object>(sinks.Values)) yield return (T)sink;
        }

        public void Advise(object pUnkSink, out int pdwCookie)
        {
            if (!eventInterface.IsInstanceOfType(pUnkSink))
                throw new COMException("The sink does not implement the event interface.", unchecked((int)0x80040202)); // CONNECT_E_CANNOTCONNECT
            pdwCookie = nextCookie++;
            sinks.Add(pdwCookie, pUnkSink);
        }

        public void Unadvise(int dwCookie)
        {
            if (!sinks.Remove(dwCookie))
                throw new COMException("No connection for this cookie.", unchecked((int)0x80040200)); // CONNECT_E_NOCONNECTION
        }

        public void GetConnectionInterface(out Guid pIID)
        {
            pIID = eventInterface.GUID;
        }

        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC)
        {
            ppCPC = container;
        }

        public void EnumConnections(out IEnumConnections ppEnum)
        {
            throw new NotSupportedException();
        }

        /// <summary>FindConnectionPoint for a container holding the given points.</summary>
        public static IConnectionPoint Find(Guid riid, params ConnectionPoint[] points)
        {
            foreach (ConnectionPoint point in points)
                if (point.eventInterface.GUID == riid) return point;
            throw new COMException("No connection point for this interface.", unchecked((int)0x80040200));
        }
    }
}
