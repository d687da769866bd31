/*
 * Event data that carries a service event identifier and a settable empty flag; the flag starts
 * false, and any handler given the same instance can change it.
 */
using System;

namespace Rallavik.EPrescription.Finnish
{
    public sealed class ServiceEventEmptyEventArgs : EventArgs
    {
        /// <summary>
        /// Only the identifier is set here, and it is stored as given, including null.
        /// </summary>
        public ServiceEventEmptyEventArgs(string serviceEventOid)
        {
            ServiceEventOid = serviceEventOid;
        }

        private string _serviceEventOid;
        public string ServiceEventOid
        {
            get { return _serviceEventOid; }
            set { _serviceEventOid = value; }
        }

        private bool _isEmpty;
        public bool IsEmpty
        {
            get { return _isEmpty; }
            set { _isEmpty = value; }
        }
    }
}
