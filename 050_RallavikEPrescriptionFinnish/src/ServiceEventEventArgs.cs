using System;

namespace Rallavik.EPrescription.Finnish
{
    /// <summary>
    /// Service event that was received over WebSockets
    /// </summary>
    public sealed class ServiceEventEventArgs : EventArgs
    {
        /// <summary>
        /// Gets or sets the change object id
        /// </summary>
        public string ServiceEventOid { get; set; }

        /// <summary>
        /// Gets or sets whether there is already more info pending to be grabbed from ServiceStatusSt table
        /// </summary>
        public bool IsEmpty { get; set; }

        /// <summary>
        /// Gets or sets whether the prescriber of the changed task was found from this organization
        /// </summary>
        public bool IsFound { get; set; }

        /// <summary>
        /// Initializes the <see cref="ServiceEventEventArgs"/> class.
        /// </summary>
        public ServiceEventEventArgs()
        {
        }

        /// <summary>
        /// Initializes the <see cref="ServiceEventEventArgs"/> class with the specified ServiceStatusStOid.
        /// </summary>
        /// <param name="serviceEventOid"></param>
        public ServiceEventEventArgs( string serviceEventOid)
        {
            // Only the oid is set here. IsEmpty and IsFound stay false until a caller assigns
            // them.
            ServiceEventOid = serviceEventOid;
        }
    }
}
